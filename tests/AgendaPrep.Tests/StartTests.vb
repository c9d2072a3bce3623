Imports System.Collections.ObjectModel
Imports System.IO

''' <summary>Jobs 1, 6 and 20: the start, a file named on the command line, and the exit.</summary>
<Collection("Program")>
Public Class StartTests
    ''' <summary>
    ''' This shares the same running program as every other "Program" test.
    ''' </summary>
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    <Fact>
    Public Sub StartShowsSplashThenEditorWithDefaultTextAndDemoCountdown()
        ' Restarting makes the splash and countdown run from a fresh start; Start sets the demo
        ' clock to now.
        p.Close()
        p.Start()
        ' The result is not asserted. The wait only lets the timer write the countdown before the
        ' title is read.
        p.WaitFor(Function() p.Main.Text.Contains("remaining"))
        Assert.False(p.Ui(Function() ModGlobals.splashLoaded))
        Assert.True(p.Ui(Function() ModGlobals.fSplashForm.IsDisposed))
        Assert.Equal("Demo period is 60 minutes total, no File Save,", p.Ui(Function() ModGlobals.fSplashForm.lblRegName.Text))
        Assert.StartsWith("Type in a set of titles here.", p.Text())
        Assert.Equal("Edit Text", p.Ui(Function() p.Main.lblFilename.Text))
        Assert.Equal("Version " & modRWCommon.GetCurrentVersion(), p.Ui(Function() p.Main.lblVersion.Text))
        Assert.Equal("Lucida Console 10", p.Ui(Function() p.Main.lblEditFontName.Text))
        ' Both 60:00 and 59:ss match, so a second ticking over between Start and this read does
        ' not fail the test.
        Assert.Matches("DEMO MODE: No Save, Export limited to one PNG file, [56][09]:[0-5][0-9] remaining", p.Ui(Function() p.Main.Text))
        ' the first paragraph holds the caret: current-paragraph colour; the wrapped second paragraph the plain paragraph colour
        Assert.Equal(ModGlobals.ldFlagPar Or ModGlobals.ldFlagParCur Or ModGlobals.ldFlagReturn, p.Ui(Function() ModGlobals.EditLineData(ModGlobals.ldFlags, 0)))
        Assert.Equal(ModGlobals.ldFlagPar Or ModGlobals.ldFlagReturn, p.Ui(Function() ModGlobals.EditLineData(ModGlobals.ldFlags, 3)))
    End Sub

    <Fact>
    Public Sub FileNamedOnTheCommandLineOpensFilteredInTheRunningProgram()
        ' The file lives in the test HOME, which the fixture deletes and recreates when it is
        ' built.
        Dim sFile As String = Path.Combine(ProgramFixture.Home, "command line.txt")
        File.WriteAllText(sFile, "Budget   review" & vbCrLf & "for the year" & vbCrLf)
        p.Ui(Sub() p.Main.MayOpenNewInstance(New ReadOnlyCollection(Of String)({sFile})))
        ' Filtering turns the run of spaces and the line break into single spaces and drops the
        ' trailing break.
        Assert.Equal("Budget review for the year", p.Text())
        Assert.Equal("Edit File: command line.txt", p.Ui(Function() p.Main.lblFilename.Text))
    End Sub

    <Fact>
    Public Sub ExitSavesTheSettingsAndTheNextStartReadsThemBack()
        ' Three settings change: characters per line, the space filter, and the font size, which
        ' goes up one step (10 to 11, as checked after the restart).
        p.Ui(Sub() p.Main.txtTitleCharPerLine.Text = "40")
        p.SetChecked(p.Main.chkFilterSpaces, False)
        p.Click(p.Main.rolSizeUp)
        p.Ui(Sub() p.Main.mnuFileExit.PerformClick())
        Assert.True(p.Join())
        Assert.Equal("40", Interaction.GetSetting("AgendaPrep", "Settings", "TitleCharPerLine"))
        ' The fixture runs the program in this process, so the test reads the same
        ' ModGlobals.FilterTF that the program saved as the first field of the Font copy.
        Assert.Equal(CStr(ModGlobals.FilterTF), File.ReadAllText(Path.Combine(p.ProgramFolder, "Resource", "Font", "Title.txt")).Split(" "c)(0))
        p.Start()
        Assert.Equal("40", p.Ui(Function() p.Main.txtTitleCharPerLine.Text))
        Assert.False(p.Ui(Function() p.Main.chkFilterSpaces.Checked))
        Assert.Equal("Lucida Console 11", p.Ui(Function() p.Main.lblEditFontName.Text))
        ' These put back the defaults so that later tests start from them.
        p.Ui(Sub() p.Main.txtTitleCharPerLine.Text = "55")
        p.SetChecked(p.Main.chkFilterSpaces, True)
        p.Click(p.Main.rolReset)
    End Sub

    ''' <summary>Stores the demo clock in the registry and the two Title.txt files; Nothing leaves one out.</summary>
    Private Sub StoreClock(ByVal sRegistry As String, ByVal sTitle As String, ByVal sFont As String)
        ' DeleteSetting throws ArgumentException when the value is absent, so an absent value is
        ' not an error here.
        Try
            Interaction.DeleteSetting("AgendaPrep", "Settings", "FilterTF")
            Interaction.DeleteSetting("AgendaPrep", "Settings", "FilterTN")
        Catch ex As ArgumentException
        End Try
        If sRegistry IsNot Nothing Then
            ' The registry text is split at its space into two settings, so a non-Nothing value
            ' must contain a space.
            Interaction.SaveSetting("AgendaPrep", "Settings", "FilterTF", sRegistry.Split(" "c)(0))
            Interaction.SaveSetting("AgendaPrep", "Settings", "FilterTN", sRegistry.Split(" "c)(1))
        End If
        File.WriteAllText(Path.Combine(p.ProgramFolder, "Resource", "Title.txt"), sTitle)
        Dim sFontFile As String = Path.Combine(p.ProgramFolder, "Resource", "Font", "Title.txt")
        ' The file is deleted first so that Nothing leaves no Font copy.
        File.Delete(sFontFile)
        If sFont IsNot Nothing Then File.WriteAllText(sFontFile, sFont)
    End Sub

    ''' <summary>
    ''' The rows, traced: three agreeing copies give 4912, and a first run with only the shipped
    ''' Title.txt gives 4912. A differing registry, a missing Font copy, a missing registry beside a
    ''' Font copy, or an unreadable Title.txt each give 1912. So do three agreeing copies of 4912
    ''' -6400.
    ''' </summary>
    <Fact>
    Public Sub DemoClockIsTakenOnlyWhenItsThreeCopiesAgreeOrOnAFirstRun()
        ' 4912 -6489 is 3000 seconds; 1912 (RWCP_FIBO) is no time left
        Dim cases As New List(Of Tuple(Of String, String, String, Integer)) From {
            Tuple.Create("4912 -6489", "4912 -6489", "4912 -6489", 4912),
            Tuple.Create(CStr(Nothing), "4912 -6489", CStr(Nothing), 4912),
            Tuple.Create("5000 -6401", "4912 -6489", "4912 -6489", 1912),
            Tuple.Create("4912 -6400", "4912 -6400", "4912 -6400", 1912),
            Tuple.Create("4912 -6489", "4912 -6489", CStr(Nothing), 1912),
            Tuple.Create(CStr(Nothing), "4912 -6489", "4912 -6489", 1912),
            Tuple.Create(CStr(Nothing), "four thousand", CStr(Nothing), 1912)}
        ' This runs on the UI thread with the live clock saved. The Finally block writes the clock
        ' back and calls SaveTSSettings, even when an assertion throws out of the loop.
        p.Ui(Sub()
                 Dim iTF As Integer = ModGlobals.FilterTF
                 Dim iTN As Integer = ModGlobals.FilterTN
                 Try
                     For Each c As Tuple(Of String, String, String, Integer) In cases
                         StoreClock(c.Item1, c.Item2, c.Item3)
                         modRWCommon.GetTSSettings()
                         ' Assert.True with a message names the failing row's inputs and the value
                         ' it produced.
                         Assert.True(c.Item4 = ModGlobals.FilterTF, String.Join(" | ", c.Item1, c.Item2, c.Item3) & " gave " & ModGlobals.FilterTF)
                     Next
                 Finally
                     ModGlobals.FilterTF = iTF
                     ModGlobals.FilterTN = iTN
                     modRWCommon.SaveTSSettings()
                 End Try
             End Sub)
    End Sub
End Class

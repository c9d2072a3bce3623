Imports System.IO

''' <summary>Jobs 5 and 7: Open through its dialog, and Save / Save As behind the demo limit.</summary>
<Collection("Program")>
Public Class FileTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    <Fact>
    Public Sub OpenReadsTheChosenFileFiltersItAndShowsItsName()
        Dim sFile As String = Path.Combine(ProgramFixture.Home, "board meeting.rwap")
        ' The text has a sentence split across lines, a run of spaces and a trailing line break,
        ' so the next assertion shows Open filters what it reads.
        File.WriteAllText(sFile, "Welcome to the" & vbCrLf & "board   meeting" & vbCrLf & vbCrLf & "1. Minutes" & vbCrLf)
        p.Modal(Sub() p.Main.mnuFileOpen.PerformClick(), Function(f) ProgramFixture.PickFile(f, sFile))
        ' The first two lines are joined with single spaces, and the trailing line break is gone.
        Assert.Equal("Welcome to the board meeting" & vbCrLf & vbCrLf & "1. Minutes", p.Text())
        Assert.Equal("Edit File: board meeting.rwap", p.Ui(Function() p.Main.lblFilename.Text))
        Assert.Equal(sFile, p.Ui(Function() ModGlobals.EditFilename))
        ' Ctrl+O and the Open button bring up the same dialog; cancelling it keeps the file
        p.Modal(Sub() p.Press(Keys.O Or Keys.Control), Function(f) ProgramFixture.Answer(f, DialogResult.Cancel))
        p.Modal(Sub() p.Click(p.Main.rolOpen), Function(f) ProgramFixture.Answer(f, DialogResult.Cancel))
        Assert.Equal(sFile, p.Ui(Function() ModGlobals.EditFilename))
        ' a file that another program holds cannot be read: the message, and the text and its name stay
        Dim sLocked As String = Path.Combine(ProgramFixture.Home, "locked.txt")
        File.WriteAllText(sLocked, "Locked" & vbCrLf)
        ' FileShare.None holds the file exclusively until the Using block ends, so the program's
        ' read fails even though the dialog still finds the file.
        Using lock As New FileStream(sLocked, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Dim texts As List(Of Object) = p.Modals(Sub() p.Main.mnuFileOpen.PerformClick(),
                                                    Function(f) ProgramFixture.PickFile(f, sLocked),
                                                    Function(f) ProgramFixture.BoxText(f) & ProgramFixture.Answer(f, DialogResult.OK))
            ' texts(0) is the pick handler's result and texts(1) the message text; the message
            ' starts with the path that failed.
            Assert.StartsWith("File not read: " & sLocked, CStr(texts(1)))
        End Using
        Assert.Equal("Welcome to the board meeting" & vbCrLf & vbCrLf & "1. Minutes", p.Text())
        Assert.Equal(sFile, p.Ui(Function() ModGlobals.EditFilename))
    End Sub

    <Fact>
    Public Sub SaveAndSaveAsGiveTheDemoWarningAndWriteNothing()
        Dim sFile As String = Path.Combine(ProgramFixture.Home, "unsaved.rwap")
        p.SetText("Changed agenda")
        ' Gives Save a name to write to, so File.Exists below can show that nothing was written.
        p.Ui(Sub() ModGlobals.EditFilename = sFile)
        Dim sWarning As String = "DEMO VERSION ONLY." & vbCrLf & vbCrLf & "This function is not available."
        Assert.Equal(sWarning, p.Box(Sub() p.Main.mnuFileSave.PerformClick()))
        Assert.Equal(sWarning, p.Box(Sub() p.Main.mnuFileSaveAs.PerformClick()))
        Assert.Equal(sWarning, p.Box(Sub() p.Click(p.Main.rolSave)))
        Assert.Equal(sWarning, p.Box(Sub() p.Click(p.Main.rolSaveAs)))
        ' Each of the five routes to saving shows the same warning.
        Assert.Equal(sWarning, p.Box(Sub() p.Press(Keys.S Or Keys.Control)))
        Assert.False(File.Exists(sFile))
        ' The text is still marked as changed, since nothing was saved.
        Assert.True(p.Ui(Function() ModGlobals.EditFileDirty))
    End Sub
End Class

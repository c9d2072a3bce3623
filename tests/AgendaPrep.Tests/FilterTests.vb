''' <summary>Jobs 8 and 9: the filter, applied by hand or after idle time, and its options.</summary>
<Collection("Program")>
Public Class FilterTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>The editor's lines as the user sees them.</summary>
    Private Function Lines() As List(Of String)
        ' Mid counts from 1, so ldStart holds 1-based positions into EditText. Each line is cut
        ' out by its stored start and length, including any trailing space a wrap left.
        Return p.Ui(Function() Enumerable.Range(0, ModGlobals.EditLineCount).Select(
            Function(i) Mid(ModGlobals.EditText, ModGlobals.EditLineData(ModGlobals.ldStart, i), ModGlobals.EditLineData(ModGlobals.ldLength, i))).ToList())
    End Function

    ''' <summary>
    ''' Returns the stored flags of one line, such as ldFlagParLimit.
    ''' </summary>
    Private Function Flags(ByVal line As Integer) As Integer
        Return p.Ui(Function() ModGlobals.EditLineData(ModGlobals.ldFlags, line))
    End Function

    ''' <summary>
    ''' Puts in the text, clicks Apply and returns the editor text after filtering.
    ''' </summary>
    Private Function Filtered(ByVal sText As String) As String
        p.SetText(sText)
        p.Click(p.Main.rolApply)
        Return p.Text()
    End Function

    <Fact>
    Public Sub ApplyJoinsLinesDropsSpacesAndAutoFilterRunsAfterIdleTime()
        ' Breaks inside a paragraph become spaces, runs of spaces collapse to one, and the tab
        ' becomes one space, while the blank line between titles stays.
        Assert.Equal("Agenda for the meeting of the board" & vbCrLf & vbCrLf & "Second title",
                     Filtered("Agenda for the" & vbCrLf & "meeting   of the board" & vbCrLf & vbCrLf & "Second" & vbTab & "title"))
        Assert.False(p.Ui(Function() ModGlobals.EditFileUnfiltered))
        Dim iIdle As Integer = p.Ui(Function() ModGlobals.FilterIdleMsec)
        Try
            ' The idle delay is shortened so the wait is brief, and restored in Finally because
            ' other tests share the fixture.
            p.Ui(Sub() ModGlobals.FilterIdleMsec = 300)
            p.SetText("")
            ' Typed rather than set, so the filter has to run on its own after idle time; if it
            ' does not, the assertion message shows the text it found.
            p.Type("Call   to order")
            Assert.True(p.WaitFor(Function() ModGlobals.EditText = "Call to order"), p.Text())
            ' the caret stays at the end of the filtered text
            p.Type("!")
            Assert.Equal("Call to order!", p.Text())
        Finally
            p.Ui(Sub() ModGlobals.FilterIdleMsec = iIdle)
        End Try
    End Sub

    <Fact>
    Public Sub ApplyKeepsTheTextsLastCharacterAndACaretOnAnEmptyText()
        Assert.Equal("Meeting in Room B", Filtered("Meeting in Room  B"))
        ' A one-letter word after a line break is joined like any other.
        Assert.Equal("Meeting in Room B", Filtered("Meeting in Room" & vbCrLf & "B"))
        ' Filtering an empty text must still leave a caret, which typing x then shows.
        Filtered("")
        p.Type("x")
        Assert.Equal("x", p.Text())
    End Sub

    <Fact>
    Public Sub ItemsBreakOutWithAHangingIndentOnTheirWrappedLines()
        Filtered("Agenda" & vbCrLf & "1. Call to order of the regular meeting of the board of directors for the year" & vbCrLf & "A. Budget review")
        ' Item lines such as "1." and "A." get blank lines around them, and the wrapped part of an
        ' item is indented three spaces, the width of "1. ". The first item line is 55 characters
        ' plus its trailing space, at the 55 the tests restore.
        Assert.Equal({"Agenda", "", "1. Call to order of the regular meeting of the board of ", "   directors for the year", "", "A. Budget review"}, Lines())
        p.SetChecked(p.Main.chkFilterHangingItems, False)
        Assert.Equal({"Agenda", "", "1. Call to order of the regular meeting of the board of ", "directors for the year", "", "A. Budget review"}, Lines())
        p.SetChecked(p.Main.chkFilterHangingItems, True)
        p.SetChecked(p.Main.chkFilterItems, False)
        ' With items off, the hanging-indent option is hidden and item lines are joined like plain
        ' text.
        Assert.False(p.Ui(Function() p.Main.chkFilterHangingItems.Visible))
        Assert.Equal("Agenda 1. Call to order", Filtered("Agenda" & vbCrLf & "1. Call to order"))
        p.SetChecked(p.Main.chkFilterItems, True)
    End Sub

    <Fact>
    Public Sub ReturnsAreKeptWhenTheirOptionIsOff()
        ' Restored in Finally, so a failure does not leave returns kept for later tests.
        p.SetChecked(p.Main.chkFilterReturns, False)
        Try
            Assert.Equal("Agenda for the" & vbCrLf & "meeting", Filtered("Agenda for the" & vbCrLf & "meeting"))
        Finally
            p.SetChecked(p.Main.chkFilterReturns, True)
        End Try
        Assert.Equal("Agenda for the meeting", Filtered("Agenda for the" & vbCrLf & "meeting"))
    End Sub

    <Fact>
    Public Sub CharPerLineWrapsAndMaxLinesMarksTheLinesPastIt()
        ' At 20 characters per line, "alpha beta gamma delta" would be 22, so the first line ends
        ' after gamma. "delta epsilon zeta eta" would also be 22, so the second ends after zeta.
        ' "eta theta iota kappa" fits at exactly 20.
        p.SetText("alpha beta gamma delta epsilon zeta eta theta iota kappa")
        p.Ui(Sub()
                 p.Main.txtTitleCharPerLine.Text = "20"
                 p.Main.txtTitleMaxLines.Text = "2"
             End Sub)
        Try
            Assert.Equal({"alpha beta gamma ", "delta epsilon zeta ", "eta theta iota kappa"}, Lines())
            ' With a limit of 2 lines, the second line is inside it and the third is flagged.
            Assert.Equal(0, Flags(1) And ModGlobals.ldFlagParLimit)
            Assert.Equal(ModGlobals.ldFlagParLimit, Flags(2) And ModGlobals.ldFlagParLimit)
            ' out-of-range values are ignored and the last good ones kept
            p.Ui(Sub()
                     ' 171 and 0 are rejected and 20 and 2 stay. 14 is also rejected while 15 is
                     ' taken, so 15 is the lowest width accepted.
                     p.Main.txtTitleCharPerLine.Text = "171"
                     p.Main.txtTitleMaxLines.Text = "0"
                 End Sub)
            Assert.Equal(20, p.Ui(Function() ModGlobals.TitleCharPerLine))
            Assert.Equal(2, p.Ui(Function() ModGlobals.TitleMaxLines))
            p.Ui(Sub() p.Main.txtTitleCharPerLine.Text = "14")
            Assert.Equal(20, p.Ui(Function() ModGlobals.TitleCharPerLine))
            p.Ui(Sub() p.Main.txtTitleCharPerLine.Text = "15")
            Assert.Equal(15, p.Ui(Function() ModGlobals.TitleCharPerLine))
        Finally
            p.Ui(Sub()
                     ' 55 and 6 are the values put back for other tests.
                     p.Main.txtTitleCharPerLine.Text = "55"
                     p.Main.txtTitleMaxLines.Text = "6"
                 End Sub)
        End Try
    End Sub
End Class

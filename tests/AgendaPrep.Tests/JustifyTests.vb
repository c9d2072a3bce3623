''' <summary>Jobs 10, 11 and 12: justifying the selection, moving between titles, the editor font size.</summary>
<Collection("Program")>
Public Class JustifyTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>
    ''' "Other" starts at position 29, past the selection (1, 25), so only the first two lines can
    ''' change; the given button is then clicked.
    ''' </summary>
    Private Function Justified(ByVal button As RolloverControl) As String
        p.SetText("Title one" & vbCrLf & "  Second line" & vbCrLf & vbCrLf & "Other")
        p.Ui(Sub() p.Main.ctlEdit1.SetSelection(1, 25))
        p.Click(button)
        Return p.Text()
    End Function

    <Fact>
    Public Sub LeftCenterAndIndentJustifyTheSelectedLinesOnly()
        ' Left removes the two leading spaces of the second line.
        Assert.Equal("Title one" & vbCrLf & "Second line" & vbCrLf & vbCrLf & "Other", Justified(p.Main.rolLeft))
        ' The padding matches centring in 55 columns: (55 - 9) \ 2 = 23 and (55 - 11) \ 2 = 22.
        Assert.Equal(Space(23) & "Title one" & vbCrLf & Space(22) & "Second line" & vbCrLf & vbCrLf & "Other", Justified(p.Main.rolCenter))
        ' rolRight here puts four spaces before each selected line.
        Assert.Equal(Space(4) & "Title one" & vbCrLf & Space(4) & "Second line" & vbCrLf & vbCrLf & "Other", Justified(p.Main.rolRight))
        ' Justifying marks the text as unfiltered.
        Assert.True(p.Ui(Function() ModGlobals.EditFileUnfiltered))
    End Sub

    <Fact>
    Public Sub JustifyWithoutSelectionAsksForOne()
        p.SetText("Title one")
        ' Without a selection, only the message is shown and the text stays as it was.
        Assert.Equal("Please select the text to justify.", p.Box(Sub() p.Click(p.Main.rolCenter)))
        Assert.Equal("Title one", p.Text())
    End Sub

    <Fact>
    Public Sub PreviousAndNextMoveBetweenTitlesAndAreDisabledAtTheEnds()
        p.SetText("One" & vbCrLf & vbCrLf & "Two" & vbCrLf & vbCrLf & "Three")
        Assert.Equal(1, p.Ui(Function() p.Main.rolPrev.Disabled))
        Assert.Equal(0, p.Ui(Function() p.Main.rolNext.Disabled))
        p.Click(p.Main.rolNext)
        ' SelectStart counts from 1: "One" plus two line breaks is 7 characters, so "Two" starts
        ' at 8 and "Three" at 15.
        Assert.Equal(8, p.Ui(Function() ModGlobals.SelectStart))
        Assert.Equal(0, p.Ui(Function() p.Main.rolPrev.Disabled))
        p.Click(p.Main.rolNext)
        Assert.Equal(15, p.Ui(Function() ModGlobals.SelectStart))
        Assert.Equal(1, p.Ui(Function() p.Main.rolNext.Disabled))
        ' Next at the last title leaves the position unchanged.
        p.Click(p.Main.rolNext)
        Assert.Equal(15, p.Ui(Function() ModGlobals.SelectStart))
        p.Click(p.Main.rolPrev)
        Assert.Equal(8, p.Ui(Function() ModGlobals.SelectStart))
        p.Click(p.Main.rolPrev)
        Assert.Equal(1, p.Ui(Function() ModGlobals.SelectStart))
        Assert.Equal(1, p.Ui(Function() p.Main.rolPrev.Disabled))
    End Sub

    <Fact>
    Public Sub FontSizeStepsWithin7To25AndResetsTo10()
        ' Enough clicks to reach the top, which then holds at 25.
        For i As Integer = 1 To 16
            p.Click(p.Main.rolSizeUp)
        Next
        Assert.Equal("Lucida Console 25", p.Ui(Function() p.Main.lblEditFontName.Text))
        Assert.Equal(25.0F, p.Ui(Function() ModGlobals.EditFont.Size))
        ' 19 clicks are more than the 18 one-point steps from 25 to 7, so the size is shown
        ' stopping at 7.
        For i As Integer = 1 To 19
            p.Click(p.Main.rolSizeDown)
        Next
        Assert.Equal("Lucida Console 7", p.Ui(Function() p.Main.lblEditFontName.Text))
        ' Reset brings back size 10 in both the label and EditFont.
        p.Click(p.Main.rolReset)
        Assert.Equal("Lucida Console 10", p.Ui(Function() p.Main.lblEditFontName.Text))
        Assert.Equal(10.0F, p.Ui(Function() ModGlobals.EditFont.Size))
    End Sub
End Class

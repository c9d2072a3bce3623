''' <summary>Jobs 2, 3 and 4: editing with keys and mouse, the Edit menu, New and Close.</summary>
<Collection("Program")>
Public Class EditTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>
    ''' SelectStart is 1-based and counts each CRLF as two characters. For example, the caret at the
    ''' end of the 12-character "alpha" CRLF "bravo" reads as 13.
    ''' </summary>
    Private Function Selection() As Tuple(Of Integer, Integer)
        Return p.Ui(Function() Tuple.Create(ModGlobals.SelectStart, ModGlobals.SelectLength))
    End Function

    ''' <summary>Mouse event arguments for the left button over a column and line of the editor.</summary>
    Private Function At(ByVal column As Integer, ByVal line As Integer, Optional ByVal delta As Integer = 0) As MouseEventArgs
        ' X lands one pixel past the left edge of the column's cell, and y at the middle of the
        ' line's row, both measured from the margin.
        Return p.Ui(Function() New MouseEventArgs(MouseButtons.Left, 1,
            CInt(ModGlobals.MarginLTRB + column * ModGlobals.EditCharWidth + 1),
            ModGlobals.MarginLTRB + line * ModGlobals.EditLineHeight + ModGlobals.EditLineHeight \ 2, delta))
    End Function

    <Fact>
    Public Sub KeysTypeEnterDeleteAndShiftArrowsSelect()
        p.SetText("")
        ' A typed vbCr acts as Enter, and the text then holds a full CRLF break.
        p.Type("Hello" & vbCr & "World")
        Assert.Equal("Hello" & vbCrLf & "World", p.Text())
        ' Back drops the d. The two Lefts put the caret before r, which Delete removes, leaving
        ' Wol.
        p.Press(Keys.Back)
        p.Press(Keys.Left)
        p.Press(Keys.Left)
        p.Press(Keys.Delete)
        Assert.Equal("Hello" & vbCrLf & "Wol", p.Text())
        ' Up keeps column 2, after He. The two Shift+Rights then select "ll", which reads as start
        ' 3, length 2.
        p.Press(Keys.Up)
        p.Press(Keys.Right Or Keys.Shift)
        p.Press(Keys.Right Or Keys.Shift)
        Assert.Equal(Tuple.Create(3, 2), Selection())
        ' Typing replaces the selection.
        p.Type("LL")
        Assert.Equal("HeLLo" & vbCrLf & "Wol", p.Text())
        ' The caret goes from after HeLL (position 5) to 4, with nothing selected.
        p.Press(Keys.Left)
        Assert.Equal(Tuple.Create(4, 0), Selection())
        ' the two lines are recoloured as one paragraph holding the caret
        Dim iFlags As Integer = ModGlobals.ldFlagPar Or ModGlobals.ldFlagParCur
        p.WaitFor(Function() ModGlobals.ParseValid)
        ' The And keeps only the two paragraph bits, so other flags on the line don't affect the
        ' comparison.
        Assert.Equal(iFlags, p.Ui(Function() ModGlobals.EditLineData(ModGlobals.ldFlags, 0) And iFlags))
        Assert.Equal(iFlags, p.Ui(Function() ModGlobals.EditLineData(ModGlobals.ldFlags, 1) And iFlags))
        ' Delete on a line break with little text after it takes the whole break
        p.SetText("ab" & vbCrLf & "c")
        ' Two Rights put the caret after "ab", just before the line break.
        p.Press(Keys.Right)
        p.Press(Keys.Right)
        p.Press(Keys.Delete)
        Assert.Equal("abc", p.Text())
    End Sub

    <Fact>
    Public Sub DownWithASelectionOnTheLastLineLeavesTheCaretAtItsEnd()
        p.SetText("alpha" & vbCrLf & "bravo")
        ' Ctrl+A selects the whole text. Down then collapses the selection to 13, one past the 12
        ' characters.
        p.Press(Keys.A Or Keys.Control)
        p.Press(Keys.Down)
        Assert.Equal(Tuple.Create(13, 0), Selection())
        p.Type("!")
        Assert.Equal("alpha" & vbCrLf & "bravo!", p.Text())
    End Sub

    <Fact>
    Public Sub TheLastParagraphIsCurrentWithTheCaretAtTheEndOfTheText()
        p.SetText("One" & vbCrLf & vbCrLf & "Two")
        p.Raise(p.Main.ctlEdit1, "OnMouseDown", At(9, 2))
        p.Raise(p.Main.ctlEdit1, "OnMouseUp", At(9, 2))
        Assert.Equal(Tuple.Create(11, 0), Selection())
        p.WaitFor(Function() ModGlobals.ParseValid)
        Assert.Equal(ModGlobals.ldFlagParCur, p.Ui(Function() ModGlobals.EditLineData(ModGlobals.ldFlags, 2) And ModGlobals.ldFlagParCur))
        Assert.Equal(0, p.Ui(Function() ModGlobals.EditLineData(ModGlobals.ldFlags, 0) And ModGlobals.ldFlagParCur))
    End Sub

    ''' <summary>Runs xdotool: X events on the test's display, as a user's mouse and keys make them.</summary>
    Private Sub Xdotool(ByVal sArgs As String)
        ' WaitForExit makes sure the events have been sent before the test goes on.
        Using xdotool As Process = Process.Start(New ProcessStartInfo("xdotool", sArgs) With {.UseShellExecute = False})
            xdotool.WaitForExit()
        End Using
    End Sub

    Private Sub ClickAndType(ByVal c As Control, ByVal x As Integer, ByVal y As Integer, ByVal sKeys As String)
        ' PointToScreen runs on the UI thread and turns control coordinates into the screen
        ' coordinates xdotool needs.
        Dim pt As Point = p.Ui(Function() c.PointToScreen(New Point(x, y)))
        ' The --sync option waits for the pointer to arrive before clicking.
        Xdotool("mousemove --sync " & pt.X & " " & pt.Y & " click 1")
        Xdotool("type --delay 30 """ & sKeys & """")
    End Sub

    <Fact>
    Public Sub KeysTypedOnTheDisplayReachTheEditorAfterAScrollBarClickOrACancelledOpen()
        Dim sLines As String = String.Join(vbCrLf, Enumerable.Range(1, 100).Select(Function(i) "line " & i))
        p.SetText(sLines)
        ' A click near the top-left corner puts the caret at the start, so the typed words end up
        ' in front of the lines.
        ClickAndType(p.Main.ctlEdit1, 4, 4, "the fee shelf")
        Assert.True(p.WaitFor(Function() ModGlobals.EditText = "the fee shelf" & sLines), p.Text())
        p.SetText(sLines)
        ' This time the click lands on the vertical scroll bar, and the keys must still reach the
        ' editor at the same caret.
        ClickAndType(p.Main.ctlEdit1.scrEditV, 5, 200, "the fee")
        Assert.True(p.WaitFor(Function() ModGlobals.EditText = "the fee" & sLines), p.Text())
        ' Ctrl+O opens a dialog, which is answered Cancel. Typing afterwards must carry on at the
        ' caret.
        p.Modal(Sub() p.Press(Keys.O Or Keys.Control), Function(f) ProgramFixture.Answer(f, DialogResult.Cancel))
        Xdotool("type --delay 30 "" shelf""")
        Assert.True(p.WaitFor(Function() ModGlobals.EditText = "the fee shelf" & sLines), p.Text())
    End Sub

    <Fact>
    Public Sub MouseClickDragAndDoubleClickPlaceAndSelect()
        p.SetText("alpha beta" & vbCrLf & "gamma delta")
        p.Raise(p.Main.ctlEdit1, "OnMouseDown", At(6, 1))
        p.Raise(p.Main.ctlEdit1, "OnMouseUp", At(6, 1))
        Assert.Equal(Tuple.Create(19, 0), Selection())
        p.Raise(p.Main.ctlEdit1, "OnMouseDown", At(0, 0))
        p.Raise(p.Main.ctlEdit1, "OnMouseMove", At(5, 0))
        p.Raise(p.Main.ctlEdit1, "OnMouseUp", At(5, 0))
        ' Dragging from column 0 to column 5 selects "alpha".
        Assert.Equal(Tuple.Create(1, 5), Selection())
        p.Raise(p.Main.ctlEdit1, "OnMouseDown", At(8, 0))
        p.Raise(p.Main.ctlEdit1, "OnDoubleClick", EventArgs.Empty)
        ' A double-click at column 8 selects the word "beta": start 7, length 4.
        Assert.Equal(Tuple.Create(7, 4), Selection())
        ' the last word, and a run of spaces at the end of the text, are selected whole
        p.Raise(p.Main.ctlEdit1, "OnMouseDown", At(8, 1))
        p.Raise(p.Main.ctlEdit1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(Tuple.Create(19, 5), Selection())
        p.SetText("alpha   ")
        p.Raise(p.Main.ctlEdit1, "OnMouseDown", At(7, 0))
        p.Raise(p.Main.ctlEdit1, "OnDoubleClick", EventArgs.Empty)
        ' Column 7 falls in the three trailing spaces, which start at 6.
        Assert.Equal(Tuple.Create(6, 3), Selection())
    End Sub

    <Fact>
    Public Sub WheelAndScrollBarMoveTheTopLine()
        p.SetText(String.Join(vbCrLf, Enumerable.Range(1, 100).Select(Function(i) "line " & i)))
        ' One wheel notch down (-120) moves the top line by three.
        p.Raise(p.Main.ctlEdit1, "OnMouseWheel", At(0, 0, -120))
        Assert.Equal(3, p.Ui(Function() ModGlobals.EditTopLine))
        ' The scroll event and the new Value together set the top line to 10. The wheel notch up
        ' then brings it back to 7.
        p.Raise(p.Main.ctlEdit1.scrEditV, "OnScroll", New ScrollEventArgs(ScrollEventType.EndScroll, 10))
        p.Ui(Sub() p.Main.ctlEdit1.scrEditV.Value = 10)
        Assert.Equal(10, p.Ui(Function() ModGlobals.EditTopLine))
        p.Raise(p.Main.ctlEdit1, "OnMouseWheel", At(0, 0, 120))
        Assert.Equal(7, p.Ui(Function() ModGlobals.EditTopLine))
    End Sub

    <Fact>
    Public Sub EditMenuCutCopyPasteSelectAllAndUndoThatTogglesToRedo()
        p.SetText("one two")
        p.Ui(Sub() p.Main.mnuEditSelectAll.PerformClick())
        Assert.Equal(Tuple.Create(1, 7), Selection())
        p.Ui(Sub() p.Main.mnuEditCopy.PerformClick())
        Assert.Equal("one two", p.Ui(Function() Clipboard.GetText()))
        ' Cut leaves the copied text on the clipboard for the pastes below.
        p.Ui(Sub() p.Main.mnuEditCut.PerformClick())
        Assert.Equal("", p.Text())
        p.Ui(Sub() p.Main.mnuEditUndo.PerformClick())
        Assert.Equal("one two", p.Text())
        ' After an undo, the menu item offers to redo the same action. Ctrl+Z then redoes the cut.
        Assert.Equal("Redo Cut", p.Ui(Function() p.Main.mnuEditUndo.Text))
        p.Press(Keys.Z Or Keys.Control)
        Assert.Equal("", p.Text())
        Assert.Equal("Undo Cut", p.Ui(Function() p.Main.mnuEditUndo.Text))
        p.Ui(Sub() p.Main.mnuEditPaste.PerformClick())
        p.Press(Keys.V Or Keys.Control)
        ' The menu paste and Ctrl+V each insert the clipboard text.
        Assert.Equal("one twoone two", p.Text())
        p.Press(Keys.A Or Keys.Control)
        p.Press(Keys.X Or Keys.Control)
        Assert.Equal("", p.Text())
        ' a paste over a selection is one step, undone to the text before it
        p.SetText("three four")
        For i As Integer = 1 To 5
            ' Five Shift+Rights select "three".
            p.Press(Keys.Right Or Keys.Shift)
        Next
        ' The clipboard holds "one twoone two", from the Ctrl+X above.
        p.Press(Keys.V Or Keys.Control)
        Assert.Equal("one twoone two four", p.Text())
        p.Ui(Sub() p.Main.mnuEditUndo.PerformClick())
        Assert.Equal("three four", p.Text())
        Assert.Equal("Redo Paste", p.Ui(Function() p.Main.mnuEditUndo.Text))
    End Sub

    <Fact>
    Public Sub NewAndCloseClearTheTextAndFileName()
        p.SetText("some agenda")
        ' The file name is set directly on the UI thread, so Close has a name to clear.
        p.Ui(Sub() ModGlobals.EditFilename = "/tmp/agenda.txt")
        p.Ui(Sub() p.Main.mnuFileClose.PerformClick())
        Assert.Equal("", p.Text())
        Assert.Equal("", p.Ui(Function() ModGlobals.EditFilename))
        ' With no file open, the label shows "Edit Text".
        Assert.Equal("Edit Text", p.Ui(Function() p.Main.lblFilename.Text))
        p.SetText("more")
        p.Press(Keys.N Or Keys.Control)
        Assert.Equal("", p.Text())
        p.SetText("more")
        p.Click(p.Main.rolNew)
        Assert.Equal("", p.Text())
    End Sub
End Class

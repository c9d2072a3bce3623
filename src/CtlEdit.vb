' Implements a custom-drawn editor for a monospaced font. It keeps the text in EditText and a line
' table EditLineData of per-line start, length and flags, with 1-based character positions and
' 0-based lines and columns. Keys arrive through ProcessCmdKey and KeyPress, and mouse points
' through ConvertEditTextPoint. The Edit* methods splice EditText, patch the line table, then call
' SetInsertionPoint or SetSelection, which set the Select* fields, restart the caret or selection
' highlight and scroll. Painting builds two clip regions and paints each visible line through
' both. Undo is one snapshot that DoEditUndo swaps with the current state.
Imports AgendaPrep.ModGlobals
Imports AgendaPrep.modRWCommon
Imports AgendaPrep.modGarriNixLib
Friend Class ctlEdit
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InvertEnable (ieOff/ieOn) says whether any highlight is active; InvertMode (imNone, imCaret,
    ''' imSelect) picks what BuildClipRegions carves out; InvertState (isNormal/isInverted) says
    ''' whether that shape is currently drawn inverted, and for the caret it flips on each blink.
    ''' SetInsertionPoint sets InvertBlink to 1 and SetSelection sets it to 0.
    ''' </summary>
    Public InvertEnable As Integer, InvertMode As Integer, InvertState As Integer, InvertBlink As Integer
    ''' <summary>
    ''' CaretWick counts down the calls to MaintainCaret and is reloaded from CaretCount after every
    ''' flip, so with CaretCount 5 the caret changes state on every fifth call.
    ''' </summary>
    Public CaretWick As Integer, CaretCount As Integer
    Public Const ieOff As Integer = 0, ieOn As Integer = 1
    Public Const imNone As Integer = 0, imCaret As Integer = 1, imSelect As Integer = 2
    Public Const isNormal As Integer = 0, isInverted As Integer = 1
    Public Const DefaultCaretCount As Short = 5
    ''' <summary>
    ''' BuildClipRegions rebuilds both regions on every Redraw: rgnNormal is the area being painted
    ''' minus the caret or selection shapes, and rgnSelect holds exactly those shapes, so
    ''' PaintLine's two passes never paint the same pixel.
    ''' </summary>
    Public rgnNormal As System.Drawing.Region = Nothing
    Public rgnSelect As System.Drawing.Region = Nothing

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
        UserControl_Initialize()
    End Sub

    Private Sub UserControl_Initialize()
        SetDefaultEditGlobals()

        Cursor = System.Windows.Forms.Cursors.IBeam
    End Sub
    ''' <summary>
    ''' Every size change moves the scroll bar and re-runs SetFont, which recomputes how many lines
    ''' fit and clears the line count.
    ''' </summary>
    Private Sub ctlEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        DoResize()
    End Sub

#Region "Display editable text in ctl space, measure for possible new font size"

    Public Sub DoResize()
        ' The scroll bar is kept 19 pixels wide against the right edge over the full height,
        ' whatever the new size.
        scrEditV.Left = Width - 19  'place at right
        scrEditV.Size = New Point(19, Height)
        SetFont()
    End Sub
    Public Sub SetDefaultEditGlobals()
        CaretCount = DefaultCaretCount
    End Sub

    Public Sub SetMousePointer(ByRef pointer As System.Windows.Forms.Cursor)
        Cursor = pointer
    End Sub

    ''' <summary>
    ''' Builds EditFont from the stored settings and derives the line height, character width and
    ''' visible line count from it. FontValid is set True first so IsFontValid judges only the size
    ''' and EditDimLines; on failure the name, size and bold setting go back to the defaults,
    ''' FontValid stays False and the method leaves, so the next call starts again from those
    ''' defaults.
    ''' </summary>
    Public Sub SetFont()
        'adjust editing font to match title char width
        FontValid = True
        ' IsFontValid also fails while EditDimLines is 0, so until the line table has been
        ' dimensioned this method only resets the font settings and leaves.
        If IsFontValid() Then
            Bug("SetFont valid: Name " & EditFontName & " Size " & EditFontSize & " Bold " & EditFontBold)
        Else
            Bug("SetFont NOT valid, reset and exit: Name " & EditFontName & " Size " & EditFontSize & " Bold " & EditFontBold)
            EditFontName = DefaultEditFontName
            EditFontSize = DefaultEditFontSize
            EditFontBold = DefaultEditFontBold
            FontValid = False
            GoTo SetFontExit
        End If

        ' The requested point size is multiplied by EditFontScale when the font is built, so the
        ' stored EditFontSize stays in unscaled units.
        If EditFontBold Then
            EditFont = New System.Drawing.Font(EditFontName, EditFontSize * EditFontScale, System.Drawing.FontStyle.Bold)
        Else
            EditFont = New System.Drawing.Font(EditFontName, EditFontSize * EditFontScale, System.Drawing.FontStyle.Regular)
        End If

        Dim titleWidth As Integer
        ' A proportional font would break the fixed column arithmetic used throughout (x =
        ' MarginLTRB + column * EditCharWidth), so it is refused with a message and the default
        ' name, size and bold setting are loaded instead, without testing them again.
        If Not IsFontMonoSpaced(EditFont) Then
            MsgBox("Font selection must have same-width characters" & vbCrLf & _
            "Please select a mono-spaced font, like Lucida Console or Courier.")
            EditFontName = DefaultEditFontName
            EditFontSize = DefaultEditFontSize
            EditFontBold = DefaultEditFontBold
            If EditFontBold Then
                EditFont = New System.Drawing.Font(EditFontName, EditFontSize * EditFontScale, System.Drawing.FontStyle.Bold)
            Else
                EditFont = New System.Drawing.Font(EditFontName, EditFontSize * EditFontScale, System.Drawing.FontStyle.Regular)
            End If
        Else
            Bug("SetFont OK: EditCharWidth " & EditCharWidth & " EditLineHeight " & EditLineHeight & " EditVisLines " & EditVisLines & " EditDimLines " & EditDimLines)
        End If
        Font = EditFont
        BackColor = System.Drawing.Color.Black
        ForeColor = System.Drawing.Color.White

        ' CInt rounds the font height plus one pixel, e.g. a height of 14.6 gives 16; every row
        ' position is MarginLTRB + EditLineHeight * visible row.
        EditLineHeight = CInt(EditFont.GetHeight() + 1)
        Dim gx As System.Drawing.Graphics
        gx = CreateGraphics()
        Dim size7Chars, size8Chars As System.Drawing.SizeF
        ' One character's width is the difference between an eight-digit and a seven-digit
        ' measurement, which cancels the fixed padding MeasureString adds around any string.
        size7Chars = gx.MeasureString("1234567", EditFont)
        size8Chars = gx.MeasureString("12345678", EditFont)
        gx.Dispose()
        EditCharWidth = size8Chars.Width - size7Chars.Width
        titleWidth = TitleCharPerLine * EditCharWidth + 27
        If Not Width = titleWidth Then
        End If
        'determine number of displayable lines in window, assume only one font
        Dim visLines As Integer
        ' The division is floating point and the assignment rounds it to even: if MarginLTRB were
        ' 4, with a height of 400 and 16-pixel lines, (400 - 8) / 16 = 24.5 gives 24 visible
        ' lines.
        visLines = ((Height - MarginLTRB * 2) / EditLineHeight)
        EditVisLines = visLines
        ' With EditLineCount at 0, Redraw paints no text lines until the line table is filled
        ' again; ParseValid is cleared below as well.
        EditLineCount = 0
        frmMain.MayReDimEditLines(visLines)

        ParseValid = False
        Bug("SetFont: EditCharWidth " & EditCharWidth & " EditLineHeight " & EditLineHeight & " EditVisLines " & EditVisLines & " EditDimLines " & EditDimLines)
SetFontExit:
    End Sub
    ''' <summary>
    ''' Appends a digit, a W and an i after the same seven-digit prefix and compares the widths they
    ''' add. Each width is rounded to a whole pixel, so the font passes when all three round to the
    ''' same value.
    ''' </summary>
    Public Function IsFontMonoSpaced(ByRef oFont As System.Drawing.Font) As Boolean
        Dim gx As System.Drawing.Graphics
        gx = CreateGraphics()
        Dim size7Chars, size8Chars, sizeW, sizeI As System.Drawing.SizeF
        Dim digitWidth, wWidth, iWidth As Integer
        size7Chars = gx.MeasureString("1234567", oFont)
        size8Chars = gx.MeasureString("12345678", oFont)
        sizeW = gx.MeasureString("1234567W", oFont)
        sizeI = gx.MeasureString("1234567i", oFont)
        gx.Dispose()
        digitWidth = size8Chars.Width - size7Chars.Width
        wWidth = sizeW.Width - size7Chars.Width
        iWidth = sizeI.Width - size7Chars.Width
        ' Comparison binds tighter than And, so this reads as (digitWidth = wWidth) And
        ' (digitWidth = iWidth).
        IsFontMonoSpaced = digitWidth = wWidth And digitWidth = iWidth
    End Function
    ''' <summary>
    ''' Fails when FontValid is clear or EditDimLines is 0; otherwise passes only for a size from
    ''' MinEditFontSize to MaxEditFontSize inclusive. The Boolean is returned as an Integer, so True
    ''' arrives as -1.
    ''' </summary>
    Public Function IsFontValid() As Integer
        If Not FontValid Or EditDimLines = 0 Then
            IsFontValid = False
        Else
            IsFontValid = (EditFontSize >= MinEditFontSize And EditFontSize <= MaxEditFontSize)
        End If
    End Function

#End Region
    ''' <summary>
    ''' Loads three help paragraphs separated by blank lines through SetEditText, so they are
    ''' cleaned, parsed and given a caret at position 1 like any other text.
    ''' </summary>
    Public Sub SetDefaultText()
        Dim DefaultText As String = "Type in a set of titles here." & vbCrLf & vbCrLf
        DefaultText &= "Multiple titles are separated by typing two <Enter> keys, just like these paragraphs." & vbCrLf & vbCrLf
        DefaultText &= "You can also Open a text file, or Copy and Paste text from another document." & vbCrLf & vbCrLf
        SetEditText(DefaultText)
    End Sub
    ''' <summary>
    ''' Replaces the whole text: it cleans the characters, recomputes EditTextLength, passes the
    ''' text to frmMain.ParseEditText and then sets the caret or selection, so callers need no
    ''' separate reset. The defaults 1 and 0 put the caret before the first character.
    ''' </summary>
    Public Sub SetEditText(ByVal sText As String, Optional ByRef selStart As Integer = 1, Optional ByRef selLength As Integer = 0)
        Bugp(BUG_EVENT, "> SetEditText: SelectStart " & SelectStart & " SelectLength " & SelectLength & " to selStart " & selStart & " selLength " & selLength)
        EditText = ReplaceIllegals(sText)
        EditTextLength = Len(EditText)
        frmMain.ParseEditText(EditText)
        ' A positive length makes a selection; zero or less places the caret at selStart. Either
        ' way the position is worked out after ParseEditText has run.
        If selLength > 0 Then SetSelection(selStart, selLength) _
        Else Bugp(BUG_EDIT, "SetEditText -> SetInsertionPoint") : SetInsertionPoint(selStart) : Bugp(BUG_EDIT, "< SetEditText <- SetInsertionPoint")
        ParseValid = False
    End Sub
    ''' <summary>
    ''' Scans the text one character at a time and swaps each pTab(), pNBSpace(), or pLF() without a
    ''' pCR() before it for a space, and each pBeginQuote() or pEndQuote() for pQuote(). Every swap
    ''' is one character for one, so iLen and the loop index stay valid while the string is rebuilt.
    ''' </summary>
    Public Function ReplaceIllegals(ByVal sText As String)
        If 0 And BugSwitch Then Bug("> ReplaceIllegals")
        Dim iLen As Integer
        iLen = Len(sText)
        Dim i As Integer
        Dim thisChar As String
        Dim lastChar As String
        Dim replaceChar As String
        thisChar = ""
        lastChar = ""
        If iLen > 0 Then
            For i = 1 To iLen
                ' lastChar holds the character read at the previous position before any swap, so a
                ' pLF() directly after a pCR() is kept and paired line ends survive, while a lone
                ' pLF() becomes a space.
                lastChar = thisChar
                thisChar = Mid(sText, i, 1)
                If thisChar = pTab() Or thisChar = pNBSpace() Or thisChar = pBeginQuote() Or thisChar = pEndQuote() Or _
                    (thisChar = pLF() And Not lastChar = pCR()) Then
                    If thisChar = pBeginQuote() Or thisChar = pEndQuote() Then
                        replaceChar = pQuote()
                    Else
                        replaceChar = " "
                    End If
                    If 0 And BugSwitch Then Bug("ReplaceIllegals: i " & i & " char " & Asc(thisChar) & " " & pQuote() & thisChar & pQuote() & " replaceChar " & Asc(replaceChar) & " " & pQuote() & replaceChar & pQuote())
                    ' Rebuilds the string around position i: the first and last positions need a
                    ' single Left or Right, and the middle case joins the i - 1 characters before
                    ' with the iLen - i after, e.g. i = 3 of 5 keeps 2 and 2.
                    If i = 1 Then
                        sText = replaceChar & Microsoft.VisualBasic.Right(sText, iLen - 1)
                    ElseIf i = iLen Then
                        sText = Microsoft.VisualBasic.Left(sText, iLen - 1) & replaceChar
                    Else
                        Dim sText1, sText2 As String
                        sText1 = Microsoft.VisualBasic.Left(sText, i - 1)
                        sText2 = Microsoft.VisualBasic.Right(sText, iLen - i)
                        sText = sText1 & replaceChar & sText2
                    End If
                    Bug("ReplaceIllegals: confirm: i " & i & " char " & Asc(thisChar) & " " & pQuote() & thisChar & pQuote() & " replaceChar " & Asc(replaceChar) & " " & pQuote() & replaceChar & pQuote())
                End If
            Next i
        End If
        If 0 And BugSwitch Then Bug("< ReplaceIllegals")
        ReplaceIllegals = sText
    End Function
    ''' <summary>
    ''' Measures with EditFont, so the width includes MeasureString's padding and is comparable only
    ''' with widths measured the same way.
    ''' </summary>
    Public Function GetTextWidth(ByRef sText As String)
        Dim gX As System.Drawing.Graphics = CreateGraphics()
        Dim oStr As System.Drawing.SizeF
        oStr = gX.MeasureString(sText, EditFont)
        gX.Dispose()
        GetTextWidth = oStr.Width
    End Function
    ''' <summary>
    ''' The base call comes first so Paint handlers run; the text is then painted through Redraw,
    ''' limited by the rectangle Windows asks to refresh.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim rClipRect As System.Drawing.Rectangle = e.ClipRectangle
        Dim gx As System.Drawing.Graphics = e.Graphics
        Redraw(gx, rClipRect)
    End Sub
    ''' <summary>
    ''' Repaints the whole control on a Graphics of its own, which the Using block disposes; the
    ''' highlight and scroll methods call this after changing state.
    ''' </summary>
    Public Sub Redraw()
        Using gx As System.Drawing.Graphics = CreateGraphics()
            Redraw(gx, New System.Drawing.Rectangle(0, 0, Width, Height))
        End Using
    End Sub
    ''' <summary>
    ''' Repaints only the one-pixel-wide caret column, so a blink does not repaint the text around
    ''' it. BuildClipRegions receives the same rectangle, so clip and caret match; e.g. with
    ''' MarginLTRB 4 and 8-pixel characters, column 3 spans x 28 to 29.
    ''' </summary>
    Public Sub RedrawCursor()
        Dim rClipRect As System.Drawing.Rectangle
        'adjust for location within the top line and left margin
        Dim vLine As Integer = SelectLineStart - EditTopLine
        ' A caret scrolled out of view has nothing to repaint.
        If vLine >= 0 And vLine < EditVisLines Then
            Dim x1, x2, y1, y2 As Integer
            x1 = CInt(MarginLTRB + SelectColumnStart * EditCharWidth)
            x2 = x1 + 1
            y1 = MarginLTRB + EditLineHeight * vLine
            y2 = y1 + EditLineHeight
            rClipRect = New System.Drawing.Rectangle(x1, y1, x2 - x1, y2 - y1)
            Using gx As System.Drawing.Graphics = CreateGraphics()
                Redraw(gx, rClipRect)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Every paint path ends here: the clip regions are rebuilt from clipRect and the current caret
    ''' or selection, then each visible line is painted.
    ''' </summary>
    Public Sub Redraw(ByVal g As System.Drawing.Graphics, ByVal clipRect As System.Drawing.Rectangle)
        BuildClipRegions(clipRect)
        ForeColor = Color.Black
        BackColor = Color.White
        Dim rectClient As System.Drawing.Rectangle
        Dim rectScroll As System.Drawing.Rectangle
        rectClient = New System.Drawing.Rectangle(0, 0, Width - scrEditV.Width, Height)
        rectScroll = New System.Drawing.Rectangle(Width - scrEditV.Width, 0, scrEditV.Width, Height)

        ' run through displayable lines and paint text
        Dim lineBackColor, lineForeColor As System.Drawing.Color
        lineBackColor = Color.White
        lineForeColor = Color.Black
        Dim line As Integer
        Dim lineMax As Integer
        lineMax = EditTopLine + EditVisLines - 1
        If lineMax > EditLineCount - 1 Then lineMax = EditLineCount - 1
        If lineMax >= EditTopLine Then
            For line = EditTopLine To lineMax
                ' Each line is painted twice, once clipped to rgnNormal in normal colors and once
                ' clipped to rgnSelect inverted, so a partly selected line shows both without
                ' splitting its text.
                PaintLine(line, g, False)
                PaintLine(line, g, True)
            Next line
        End If

    End Sub
    ''' <summary>
    ''' Paints one text line as a full-width band plus its text, inside the clip region chosen by
    ''' bSelection. The row comes from the line's offset below EditTopLine, and the clip in use
    ''' before the call is restored at the end so the next pass starts from it.
    ''' </summary>
    Public Sub PaintLine(ByRef line As Integer, ByRef g As System.Drawing.Graphics, ByVal bSelection As Boolean)
        Dim lineBackColor, lineForeColor As System.Drawing.Color
        ' retrieve visline and mod lookup data, default backColor for line
        Dim visLine, modLine As Integer
        visLine = line - EditTopLine
        Dim xStart As Integer, xEnd As Integer
        xStart = 0
        xEnd = Me.Width - MarginLTRB
        Dim pixLineStart, pixLineEnd As Integer
        pixLineStart = MarginLTRB + EditLineHeight * visLine
        pixLineEnd = pixLineStart + EditLineHeight

        ' The flag bits are tested in order and the first set one wins, so a line flagged both
        ' ldFlagParLimit and ldFlagParCur gets bkgColorParLimit.
        modLine = EditLineData(ldFlags, line)
        If modLine And ldFlagParLimit Then
            lineBackColor = bkgColorParLimit
        ElseIf modLine And ldFlagParCur Then
            lineBackColor = bkgColorParCur
        ElseIf modLine And ldFlagPar Then
            lineBackColor = bkgColorPar
        Else
            lineBackColor = Color.White
        End If

        Dim displayClipRect As System.Drawing.Region
        displayClipRect = g.Clip
        ' In the selection pass the colors swap: the band is black and the text takes the color
        ' the background would have had, so a tinted paragraph keeps its tint in the letters.
        If Not bSelection Then
            lineForeColor = Color.Black
            g.Clip = rgnNormal
        Else
            lineForeColor = lineBackColor
            lineBackColor = Color.Black
            g.Clip = rgnSelect
        End If
        ' The band runs from x 0 to Width - MarginLTRB over one full line height, erasing the row
        ' before the text is drawn.
        g.FillRectangle(New Pen(lineBackColor).Brush, xStart, pixLineStart, xEnd - xStart, pixLineEnd - pixLineStart)

        Dim editStart, editLength As Integer
        editStart = EditLineData(ldStart, line)
        ' Text is drawn only when the line start is positive and its length is not negative;
        ' otherwise just the band is painted. The text starts at the left margin, shifted one
        ' pixel left.
        If editStart > 0 Then
            editLength = EditLineData(ldLength, line)
            If editLength >= 0 Then
                CurrentX = xStart + MarginLTRB
                CurrentY = pixLineStart
                Dim oStr As String = Mid(EditText, EditLineData(ldStart, line), EditLineData(ldLength, line))
                g.DrawString(oStr, EditFont, New Pen(lineForeColor).Brush, CurrentX - 1, CurrentY)
            End If
        End If
        g.Clip = displayClipRect
    End Sub
    Private Sub ctlEdit_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FontChanged
    End Sub
    ''' <summary>
    ''' Losing focus only hands a message to Bugp through the overload below; caret and selection
    ''' are left as they are.
    ''' </summary>
    Private Sub ctlEdit_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
        Bugp(BUG_VVEVENT, "UserControl_LostFocus -> ctlEdit_LostFocus")
        ctlEdit_LostFocus()
    End Sub
    Private Sub ctlEdit_LostFocus()
        Bugp(BUG_VVEVENT, "ctlEdit_LostFocus")
    End Sub
    Private Sub ctlEdit_GotFocus()
        Bugp(BUG_VVEVENT, "ctlEdit_GotFocus")
    End Sub
    ''' <summary>
    ''' Puts the position back at character 1 with no selection and turns the highlight off with no
    ''' mode, without redrawing; the next SetInsertionPoint or SetSelection turns it on again.
    ''' </summary>
    Public Sub ResetSelection()
        SelectStart = 1
        SelectLength = 0
        InvertEnable = ieOff
        InvertMode = imNone
        ResetInvert()
    End Sub
    Public Sub ResetInvert()
        SelectLineStart = 0
        SelectLineEnd = 0
        SelectColumnStart = 0
        SelectColumnEnd = 0
    End Sub
    ''' <summary>
    ''' Recomputes the cached start and end line and column from SelectStart and SelectLength and
    ''' turns the highlight on if it was off.
    ''' </summary>
    Public Sub GetSelectColumnLine()
        ResetInvert()
        GetColumnLine(SelectStart, SelectColumnStart, SelectLineStart)
        GetColumnLine(SelectStart + SelectLength, SelectColumnEnd, SelectLineEnd)
        If InvertEnable = ieOff Then InvertOn()
    End Sub
    ''' <summary>
    ''' Acts only from the off state: it starts in the normal state with a full CaretWick and calls
    ''' InvertShow, which flips to inverted and repaints, so the caret or selection shows at once.
    ''' </summary>
    Public Sub InvertOn()
        If InvertEnable = ieOff Then InvertState = isNormal : CaretWick = CaretCount : InvertEnable = ieOn : InvertShow()
    End Sub
    Public Sub InvertOff()
        ' InvertHide repaints while the highlight is still enabled, and only then is it disabled;
        ' in the other order InvertHide would do nothing and the old caret or selection would stay
        ' on screen.
        If InvertEnable = ieOn Then InvertHide() : InvertEnable = ieOff
    End Sub
    Public Sub InvertShow()
        ' All three nested single-line conditions must hold, and both the state change and the
        ' Redraw belong to the innermost If; in mode imNone nothing is drawn even while enabled.
        If InvertEnable = ieOn Then If Not (InvertMode = imNone) Then If InvertState = isNormal Then InvertState = isInverted : Redraw()
    End Sub
    Public Sub InvertHide()
        If InvertEnable = ieOn Then If Not (InvertMode = imNone) Then If InvertState = isInverted Then InvertState = isNormal : Redraw()
    End Sub
    ''' <summary>
    ''' Each call counts CaretWick down while a caret is shown; a selection never blinks. At zero
    ''' the caret flips between normal and inverted, only its column is repainted and the count
    ''' restarts, e.g. with CaretCount 5 it changes on calls 5, 10 and 15.
    ''' </summary>
    Public Sub MaintainCaret()
        'caret blink
        'automatic invert timer for caret blink
        If InvertEnable = ieOn Then
            If InvertMode = imCaret Then
                CaretWick = CaretWick - 1
                ' The Else belongs to the inner If on InvertState, so on calls where CaretWick has
                ' not reached 0 nothing else happens.
                If CaretWick = 0 Then If InvertState = isNormal Then InvertState = isInverted : RedrawCursor() : CaretWick = CaretCount Else InvertState = isNormal : RedrawCursor() : CaretWick = CaretCount
            End If
        End If
    End Sub
    ''' <summary>
    ''' rgnNormal starts as the whole paint rectangle and rgnSelect as an empty 0-by-0 rectangle;
    ''' each shape is cut from the first and added to the second. With the highlight off, in mode
    ''' imNone, or with a caret in its normal blink state, nothing is cut and everything paints
    ''' normally.
    ''' </summary>
    Public Sub BuildClipRegions(ByRef rClipRect As System.Drawing.Rectangle)
        rgnNormal = New System.Drawing.Region(rClipRect)
        Dim uSuppress As Boolean
        Dim line, visLine, xStart, xEnd, yStart, yEnd As Integer
        Dim rect, rectAll As System.Drawing.Rectangle
        rectAll = New System.Drawing.Rectangle(0, 0, 0, 0)
        rgnSelect = New System.Drawing.Region(rectAll)
        If InvertEnable = ieOn Then
            ' The caret is a one-pixel column at the left edge of its character cell, one line
            ' high, and exists only while InvertState is inverted; that is what makes it blink.
            If InvertMode = imCaret And InvertState = isInverted Then
                visLine = SelectLineStart - EditTopLine
                If visLine >= 0 And visLine < EditVisLines Then
                    xStart = MarginLTRB + SelectColumnStart * EditCharWidth
                    xEnd = xStart + 1
                    yStart = MarginLTRB + EditLineHeight * visLine
                    yEnd = yStart + EditLineHeight
                    If BugSwitch And 0 Then Bug("BuildClipRegions caret: SelectColumnStart " & SelectColumnStart & " SelectLineStart " & SelectLineStart & " visLine " & visLine & " x1 " & xStart & " y1 " & yStart & " x2 " & xEnd & " y2 " & yEnd)
                    rect = New System.Drawing.Rectangle(xStart, yStart, xEnd - xStart, yEnd - yStart)
                    rgnNormal.Exclude(rect)
                    rgnSelect.Union(rect)
                End If
            ElseIf InvertMode = imSelect Then
                For visLine = 0 To EditVisLines - 1
                    line = visLine + EditTopLine
                    uSuppress = False
                    If line = SelectLineStart Then
                        xStart = MarginLTRB + SelectColumnStart * EditCharWidth
                        If line = SelectLineEnd Then xEnd = MarginLTRB + SelectColumnEnd * EditCharWidth _
                        Else xEnd = Width - MarginLTRB
                        uSuppress = True
                    ElseIf line > SelectLineStart And line < SelectLineEnd Then
                        xStart = MarginLTRB
                        xEnd = Width - MarginLTRB
                        uSuppress = True
                    ElseIf line = SelectLineEnd Then
                        xStart = MarginLTRB
                        xEnd = MarginLTRB + SelectColumnEnd * EditCharWidth
                        uSuppress = True
                    End If
                    ' uSuppress marks rows the selection touches; other rows add nothing to either
                    ' region.
                    If uSuppress Then
                        'SetClip normal draw unless on current select line
                        yStart = MarginLTRB + EditLineHeight * visLine
                        yEnd = yStart + EditLineHeight
                        If BugSwitch And 0 Then Bug("BuildClipRegions select: SelectColumnStart " & SelectColumnStart & " SelectLineStart " & SelectLineStart & " SelectColumnEnd " & SelectColumnEnd & " SelectLineEnd " & SelectLineEnd & " visLine " & visLine & " x1 " & xStart & " y1 " & yStart & " x2 " & xEnd & " y2 " & yEnd)
                        rect = New System.Drawing.Rectangle(xStart, yStart, xEnd - xStart, yEnd - yStart)
                        rgnNormal.Exclude(rect)
                        rgnSelect.Union(rect)
                    End If
                Next visLine
            End If
        End If
    End Sub
    ' log undo changes to edit text... one-step undo
    Public Sub SetUndo(ByRef uName As String)
        ' Takes a one-step snapshot of the text, the selection and the dirty and unfiltered flags
        ' before a change, names the Undo menu item after uName and opens the step (UndoClosed
        ' False, not redo). Passing unNone clears the snapshot instead.
        If BugSwitch And 1 Then Bug("SetUndo " & uName & ": SelectStart " & SelectStart & " SelectLength " & SelectLength & " FileDirty " & EditFileDirty)
        If uName = unNone Then
            'reset undo name to clear edit undo menu
            ClearUndo()
            Exit Sub
        Else
            UndoText = EditText
            UndoSelectStart = SelectStart
            UndoSelectLength = SelectLength
            UndoFileDirty = EditFileDirty
            UndoFileUnfiltered = EditFileUnfiltered
            UndoClosed = False
            UndoName = uName
            bIsRedo = False
            frmMain.mnuEditUndo.Text = "Undo " & UndoName
            frmMain.mnuEditUndo.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Empties the snapshot and disables the menu item, so DoEditUndo does nothing until SetUndo
    ''' records a new step.
    ''' </summary>
    Public Sub ClearUndo()
        UndoText = ""
        UndoSelectStart = 1
        UndoSelectLength = 0
        UndoFileDirty = False
        UndoFileUnfiltered = False
        UndoName = unNone
        bIsRedo = False
        frmMain.mnuEditUndo.Text = unNone
        frmMain.mnuEditUndo.Enabled = False
    End Sub
    ''' <summary>
    ''' Swaps the current text, selection and flags with the snapshot instead of discarding it, so a
    ''' second call restores what the first undid and the menu item toggles between Undo and Redo.
    ''' E.g. typing abc into empty text and undoing gives empty text with abc saved; undoing again
    ''' gives abc back.
    ''' </summary>
    Public Sub DoEditUndo()
        If Not UndoName = unNone Then
            If BugSwitch And 1 Then Bug("DoEditUndo " & UndoName & ": UndoSelectStart " & UndoSelectStart & " UndoSelectLength " & UndoSelectLength & " UndoFileDirty " & UndoFileDirty)
            ' The step is closed before any change, so the next keystroke takes a fresh snapshot
            ' instead of adding to the restored one.
            UndoClosed = True
            Dim tempEditText As String = EditText
            Dim tempSelectStart As Integer = SelectStart
            Dim tempSelectLength As Integer = SelectLength
            ' SetEditText reparses the restored text and places the saved selection; the current
            ' values were copied to locals first because that call overwrites them.
            SetEditText(UndoText, UndoSelectStart, UndoSelectLength)
            UndoText = tempEditText
            UndoSelectStart = tempSelectStart
            UndoSelectLength = tempSelectLength
            ' The dirty and unfiltered flags are swapped only when they differ, and
            ' frmMain.UpdateFilename is called after each swap.
            If Not UndoFileDirty = EditFileDirty Then
                Dim tempFileDirty As Integer
                tempFileDirty = EditFileDirty
                EditFileDirty = UndoFileDirty
                UndoFileDirty = tempFileDirty
                frmMain.UpdateFilename()
            End If
            If Not UndoFileUnfiltered = EditFileUnfiltered Then
                Dim tempFileUnfiltered As Integer
                tempFileUnfiltered = EditFileUnfiltered
                EditFileUnfiltered = UndoFileUnfiltered
                UndoFileUnfiltered = tempFileUnfiltered
                frmMain.UpdateFilename()
            End If
            'reverse redo state
            bIsRedo = Not bIsRedo
            If bIsRedo Then frmMain.mnuEditUndo.Text = "Redo " & UndoName _
            Else frmMain.mnuEditUndo.Text = "Undo " & UndoName
            ParseValid = False
        End If
    End Sub

    ''' <summary>
    ''' Pastes cleaned clipboard text over the selection; empty clipboard text does nothing. The
    ''' Paste snapshot is taken before the selection is deleted, so one undo restores both, and
    ''' EditInsertChars then finds an open step named unPaste and takes no second snapshot.
    ''' </summary>
    Public Sub DoEditPaste()
        Bugp(BUG_EDIT, "DoEditPaste")
        Dim clipText As String
        clipText = ReplaceIllegals(My.Computer.Clipboard.GetText())
        Dim lenText As Integer
        lenText = Len(clipText)
        If lenText > 0 Then
            SetUndo(unPaste)
            If SelectStart > 0 And SelectLength > 0 Then EditDeleteSelection()
            EditInsertChars(clipText, unPaste)
            ' On a single-line If the statements after the colon are conditional too, so
            ' UpdateFilename runs only when the dirty flag actually changes.
            If Not EditFileDirty Then EditFileDirty = True : frmMain.UpdateFilename()
            ResetFilterIdle()
            ParseValid = False
        End If
    End Sub

    ''' <summary>
    ''' Copies only a non-empty selection, taking SelectLength characters from SelectStart; with
    ''' nothing selected the clipboard is left untouched.
    ''' </summary>
    Public Sub DoEditCopy()
        Bugp(BUG_EDIT, "DoEditCopy")
        If SelectStart > 0 And SelectLength > 0 Then
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(Mid$(EditText, SelectStart, SelectLength))
        End If
    End Sub
    ''' <summary>
    ''' Like copy but with an undo snapshot first; the selection is then deleted and the text marked
    ''' dirty. An empty selection does nothing, not even the snapshot.
    ''' </summary>
    Public Sub DoEditCut()
        Bugp(BUG_EDIT, "DoEditCut")
        If SelectStart > 0 And SelectLength > 0 Then
            SetUndo(unCut)
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(Mid$(EditText, SelectStart, SelectLength))
            EditDeleteSelection()
            If Not EditFileDirty Then EditFileDirty = True : frmMain.UpdateFilename()
            ResetFilterIdle()
            ParseValid = False
        End If
    End Sub
    ''' <summary>
    ''' Clearing SpaceyColumn first makes GetColumnLine place the selection's end by the plain
    ''' line-start rule; Focus is then taken so following keys go to the editor.
    ''' </summary>
    Public Sub DoEditSelectAll()
        SpaceyColumn = -1
        SetSelection(1, EditTextLength)
        Focus()
    End Sub
    ''' <summary>Every character typed into the editor is its own: a menu mnemonic takes Alt.</summary>
    Protected Overrides Function IsInputChar(ByVal charCode As Char) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Catches the arrow keys with or without Shift, Backspace, Delete and the Ctrl shortcuts
    ''' before normal key handling, runs them through MayProcessHotKeyDown and returns True so
    ''' nothing else handles them. Any other key returns False without calling the base class and
    ''' goes on to the KeyDown and KeyPress events.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim bHandled As Boolean
        Select Case keyData
            Case System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Right, _
                System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down, _
                System.Windows.Forms.Keys.Left Or System.Windows.Forms.Keys.Shift, System.Windows.Forms.Keys.Right Or System.Windows.Forms.Keys.Shift, _
                System.Windows.Forms.Keys.Up Or System.Windows.Forms.Keys.Shift, System.Windows.Forms.Keys.Down Or System.Windows.Forms.Keys.Shift
                ' Shift extends the selection; ClickShift holds it as ctlEdit_KeyDown does.
                ClickShift = CShort((keyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift)
                ' Shift is removed from the key so the plain arrow cases in MayProcessHotKeyDown
                ' match; ClickShift carries it instead, and CShort(True) is -1, whose lowest bit
                ' is the one the arrow code tests.
                MayProcessHotKeyDown(keyData And Not System.Windows.Forms.Keys.Shift, 0, 0)
                bHandled = True
            Case System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.Delete
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.X Or System.Windows.Forms.Keys.Control) ' Ctrl+X
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.C Or System.Windows.Forms.Keys.Control) ' Ctrl+C
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.V Or System.Windows.Forms.Keys.Control) ' Ctrl+V
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.Z Or System.Windows.Forms.Keys.Control) ' Ctrl+Z
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.N Or System.Windows.Forms.Keys.Control) ' Ctrl+N
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.O Or System.Windows.Forms.Keys.Control) ' Ctrl+O
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control) ' Ctrl+S
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.E Or System.Windows.Forms.Keys.Control) ' Ctrl+E
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
            Case (System.Windows.Forms.Keys.A Or System.Windows.Forms.Keys.Control) ' Ctrl+A
                MayProcessHotKeyDown(keyData, 0, 0)
                bHandled = True
        End Select
        Return bHandled
    End Function
    ''' <summary>
    ''' Records Shift for keys that reach KeyDown; CShort(True) is -1, so the lowest bit tested by
    ''' the arrow and click code is set.
    ''' </summary>
    Private Sub ctlEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Bugp(BUG_VVERBOSE, "ctlEdit.ctlEdit_KeyDown: KeyCode " & CShort(e.KeyCode) & " Shift " & CShort(e.Shift))
        ClickShift = CShort(e.Shift)
    End Sub
    ''' <summary>
    ''' Turns typed characters into insertions: codes 32 and up go in as they are, Tab (9) as one
    ''' space and Enter (13) as pCRLF(); other control codes, such as those Ctrl with a letter
    ''' produces, are dropped.
    ''' </summary>
    Private Sub ctlEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Integer = AscW(e.KeyChar)
        Bugp(BUG_VVERBOSE, "ctlEdit_KeyPress: KeyAscii " & KeyAscii & " = " & pQuote() & ChrW(KeyAscii) & pQuote())
        If KeyAscii >= 32 Then EditInsertChars(ChrW(KeyAscii)) Else If KeyAscii = 9 Then EditInsertChars(" ") Else If KeyAscii = 13 Then EditInsertChars(pCRLF())
    End Sub
    ''' <summary>
    ''' Runs the editing or file action for one key and sets KeyCode to Keys.None when it was
    ''' handled, so the result is True for handled keys. F5 only clears ParseValid. Shift for the
    ''' arrow keys arrives through ClickShift.
    ''' </summary>
    Public Function MayProcessHotKeyDown(ByRef KeyCode As System.Windows.Forms.Keys, ByRef Shift As Short, ByRef KeyAscii As Short) As Boolean
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Delete
                Bugp(BUG_EVENT, "ctlEdit_KeyDown: kcDelete")
                EditDeleteChar()
                KeyCode = 0 'prevent text box from autoscroll?
            Case System.Windows.Forms.Keys.Back
                Bugp(BUG_EVENT, "ctlEdit_KeyDown: kcBackspace")
                EditBackspaceChar()
                KeyCode = 0 'prevent text box from autoscroll?
            Case System.Windows.Forms.Keys.Left
                If BugSwitch And 1 Then Bug("ctlEdit_KeyDown: kcArrowLeft: UndoClosed")
                EditArrowLeft()
                KeyCode = 0 'prevent text box from autoscroll?
            Case System.Windows.Forms.Keys.Up
                If BugSwitch And 1 Then Bug("ctlEdit_KeyDown: kcArrowUp: UndoClosed")
                EditArrowUp()
                KeyCode = 0
            Case System.Windows.Forms.Keys.Right
                If BugSwitch And 1 Then Bug("ctlEdit_KeyDown: kcArrowRight: UndoClosed")
                EditArrowRight()
                KeyCode = 0
            Case System.Windows.Forms.Keys.Down
                If BugSwitch And 1 Then Bug("ctlEdit_KeyDown: kcArrowDown: UndoClosed")
                EditArrowDown()
                KeyCode = 0
            Case System.Windows.Forms.Keys.F5
                Bugp(BUG_EVENT, "ctlEdit_KeyDown: kcF5")
                ParseValid = False
                KeyCode = 0
            Case (System.Windows.Forms.Keys.X Or System.Windows.Forms.Keys.Control) ' Ctrl+X
                DoEditCut()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.C Or System.Windows.Forms.Keys.Control) ' Ctrl+C
                DoEditCopy()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.V Or System.Windows.Forms.Keys.Control) ' Ctrl+V
                DoEditPaste()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.Z Or System.Windows.Forms.Keys.Control) ' Ctrl+Z
                DoEditUndo()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.N Or System.Windows.Forms.Keys.Control) ' Ctrl+N
                frmMain.DoFileNew()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.O Or System.Windows.Forms.Keys.Control) ' Ctrl+O
                frmMain.DoFileOpen()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control) ' Ctrl+S
                frmMain.DoFileSave()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.E Or System.Windows.Forms.Keys.Control) ' Ctrl+E
                frmMain.DoPreviewExport()
                KeyCode = System.Windows.Forms.Keys.None
            Case (System.Windows.Forms.Keys.A Or System.Windows.Forms.Keys.Control) ' Ctrl+A
                DoEditSelectAll()
                KeyCode = System.Windows.Forms.Keys.None
            Case Else
                Bugp(BUG_EVENT, "ctlEdit_KeyDown: KeyCode " & CInt(KeyCode) & " Shift " & Shift)
        End Select
        ' The first = assigns the function result and the second compares, so this returns whether
        ' KeyCode was cleared above.
        MayProcessHotKeyDown = KeyCode = System.Windows.Forms.Keys.None
    End Function
    Public Sub EditInsertChars(ByRef sChars As String, Optional ByVal uName As String = unTyping)
        ' Consecutive keystrokes share one undo step. A new snapshot is taken only when the last
        ' step was not Typing, was closed by caret movement, a click or an undo, or is in the redo
        ' state. A paste inserts under the Paste step that DoEditPaste has just taken.
        If bIsRedo Or Not UndoName = uName Or (UndoName = uName And UndoClosed) Then SetUndo(uName)
        Dim iLen As Integer, sNewText1 As String, sNewText2 As String
        iLen = Len(sChars)
        ' Typing over a selection deletes it first; EditDeleteSelection leaves SelectStart where
        ' the selection began, so the new text lands there.
        If SelectLength Then EditDeleteSelection()
        ' Three splice cases by position: before the first character, past the last, or between.
        ' E.g. with abcd and SelectStart 3, inserting X joins Left 2 (ab), X and Right 2 (cd) into
        ' abXcd.
        If SelectStart = 1 Then
            EditText = sChars & EditText
        ElseIf SelectStart > EditTextLength Then
            EditText &= sChars
        Else 'find left text at cursor
            sNewText1 = Microsoft.VisualBasic.Left(EditText, SelectStart - 1)
            sNewText2 = Microsoft.VisualBasic.Right(EditText, EditTextLength - SelectStart + 1)
            EditText = sNewText1 & sChars & sNewText2
        End If
        EditTextLength = EditTextLength + iLen
        ' Only an exact pCRLF() adds a line entry through AddEditLine; any other text, even
        ' several characters, lengthens the caret's line and shifts the starts of later lines by
        ' iLen through BiasEditLines.
        If sChars = pCRLF() Then AddEditLine(SelectStart) Else BiasEditLines(SelectStart, iLen)
        ' The caret moves to just after the inserted text, and StickyColumn is dropped because the
        ' column has changed.
        SetInsertionPoint(SelectStart + iLen)
        StickyColumn = -1
        ' Each edit marks the text unfiltered and dirty, calling frmMain.UpdateFilename only when
        ' a flag changes, then calls ResetFilterIdle and clears ParseValid.
        If Not EditFileUnfiltered Then EditFileUnfiltered = True : frmMain.UpdateFilename()
        If Not EditFileDirty Then EditFileDirty = True : frmMain.UpdateFilename()
        ResetFilterIdle()
        ParseValid = False
    End Sub
    ''' <summary>
    ''' Deletes the selection if there is one, otherwise the character before the caret, treating a
    ''' pCRLF() pair as one step back. The deletion joins an open Typing undo step; otherwise a
    ''' snapshot is taken, named unDelete for a selection and unTyping for one character.
    ''' </summary>
    Public Sub EditBackspaceChar()
        Dim lenBack As Integer
        If SelectLength Then
            If bIsRedo Or Not UndoName = unTyping Or (UndoName = unTyping And UndoClosed) Then SetUndo(unDelete)
            EditDeleteSelection()
        Else 'no select length, backspace one char
            If bIsRedo Or Not UndoName = unTyping Or (UndoName = unTyping And UndoClosed) Then SetUndo(unTyping)
            ' At the start of the text there is nothing to remove; the method leaves before the
            ' dirty flags, though the undo snapshot may already have been taken.
            If SelectStart = 1 Then Exit Sub
            Dim sNewText1, sNewText2 As String
            lenBack = 1
            ' A line end goes as a pair: with ab, pCRLF(), cd and the caret at 5 before c,
            ' characters 3 and 4 match pCRLF(), so lenBack is 2; Left 2 (ab) joins Right 2 (cd)
            ' and the caret moves to 3.
            If SelectStart > 2 Then If Mid(EditText, SelectStart - 2, 2) = pCRLF() Then lenBack = 2
            If SelectStart > EditTextLength Then
                EditText = Microsoft.VisualBasic.Left(EditText, EditTextLength - lenBack)
            Else ' edit in middle of page
                sNewText1 = Microsoft.VisualBasic.Left(EditText, SelectStart - lenBack - 1)
                sNewText2 = Microsoft.VisualBasic.Right(EditText, EditTextLength - SelectStart + 1)
                EditText = sNewText1 & sNewText2
            End If
            EditTextLength = EditTextLength - lenBack
            ' The line holding the old caret position loses lenBack from its length and every
            ' later line start moves back by lenBack; no line entry is removed here.
            BiasEditLines(SelectStart, -lenBack)
            SetInsertionPoint(SelectStart - lenBack)
            StickyColumn = -1
            SpaceyColumn = -1
        End If
        If Not EditFileUnfiltered Then EditFileUnfiltered = True : frmMain.UpdateFilename()
        If Not EditFileDirty Then EditFileDirty = True : frmMain.UpdateFilename()
        ResetFilterIdle()
        ParseValid = False
    End Sub
    ''' <summary>
    ''' Deletes the selection, or else the character at the caret, removing a pCRLF() pair as one.
    ''' The undo rules match EditBackspaceChar, and at or past the end of the text nothing is
    ''' removed.
    ''' </summary>
    Public Sub EditDeleteChar()
        If SelectLength Then
            If bIsRedo Or Not UndoName = unTyping Or (UndoName = unTyping And UndoClosed) Then SetUndo(unDelete)
            EditDeleteSelection()
        Else 'no select length, delete one char
            If bIsRedo Or Not UndoName = unTyping Or (UndoName = unTyping And UndoClosed) Then SetUndo(unTyping)
            If SelectStart > EditTextLength Then Exit Sub
            Dim sNewText1, sNewText2 As String
            Dim lenDel As Integer
            lenDel = 1
            ' A CRLF at the caret is removed as a pair. The pair test is made only while a
            ' character follows the caret; otherwise exactly one character goes.
            If EditTextLength - SelectStart > 0 Then If Mid(EditText, SelectStart, 2) = pCRLF() Then lenDel = 2
            ' With abcd and the caret at 2, lenDel 1 keeps Left 1 (a) and Right 4 - 2 - 1 + 1 = 2
            ' (cd), giving acd; the caret stays at 2, now before c.
            If SelectStart = 1 Then
                EditText = Microsoft.VisualBasic.Right(EditText, EditTextLength - lenDel)
            Else
                sNewText1 = Microsoft.VisualBasic.Left(EditText, SelectStart - 1)
                sNewText2 = Microsoft.VisualBasic.Right(EditText, EditTextLength - SelectStart - lenDel + 1)
                EditText = sNewText1 & sNewText2
            End If
            EditTextLength = EditTextLength - lenDel
            BiasEditLines(SelectStart, -lenDel)
            SetInsertionPoint(SelectStart)
            StickyColumn = -1
            SpaceyColumn = -1
        End If
        If Not EditFileUnfiltered Then EditFileUnfiltered = True : frmMain.UpdateFilename()
        If Not EditFileDirty Then EditFileDirty = True : frmMain.UpdateFilename()
        ResetFilterIdle()
        ParseValid = False
    End Sub
    ''' <summary>
    ''' Moves the caret one position left, or with Shift grows the selection at its start. At column
    ''' 0 of a line that follows a line break it jumps to the end of the previous line, skipping
    ''' both break characters; on a wrapped line, whose start equals the previous line's end, it
    ''' steps back one character.
    ''' </summary>
    Public Sub EditArrowLeft()
        Dim newPostn As Integer
        If SelectStart > 1 Then
            Dim column, line As Integer
            GetColumnLine(SelectStart, column, line)
            If column > 0 Then newPostn = SelectStart - 1 _
            Else If line > 0 Then If EditLineData(ldStart, line) <> (EditLineData(ldStart, line - 1) + EditLineData(ldLength, line - 1)) _
            Then newPostn = EditLineData(ldStart, line - 1) + EditLineData(ldLength, line - 1) _
            Else newPostn = SelectStart - 1
            ' The lowest bit of ClickShift is Shift, set from the keyboard in ProcessCmdKey or
            ' from the mouse handlers.
            If (ClickShift And 1) = fNone Then
                SetInsertionPoint(newPostn)
            ElseIf (ClickShift And 1) = fShift Then
                ' Shift+Left keeps the selection's end and moves its start left, e.g. start 10
                ' length 4 becomes start 9 length 5.
                If newPostn < SelectStart + SelectLength Then SetSelection(newPostn, SelectStart + SelectLength - newPostn) _
                Else SetSelection(SelectStart, newPostn - SelectStart, 1)
            End If
            ' Caret movement closes the undo step, so the next keystroke starts a new one.
            UndoClosed = True
        End If
        ' A horizontal move forgets the column remembered for Up and Down and the end-of-line
        ' placement kept by SpaceyColumn.
        StickyColumn = -1
        SpaceyColumn = -1
    End Sub
    Public Sub EditArrowUp()
        Dim newPostn As Integer
        Dim column, line As Integer
        GetColumnLine(SelectStart, column, line)
        If line > 0 Then
            Bugp(BUG_EDIT, "> EditArrowUp: column " & column & " line " & line & " StickyColumn " & StickyColumn & " SpaceyColumn " & SpaceyColumn)
            ' At or past the end of the shorter line the caret is clamped to its length, its
            ' end-of-line position, and the original column is stored only if none is stored yet.
            If column >= EditLineData(ldLength, line - 1) Then
                If StickyColumn = -1 Then StickyColumn = column
                column = EditLineData(ldLength, line - 1)
            ElseIf StickyColumn > column Then 'more sticky column remains
                If StickyColumn < EditLineData(ldLength, line - 1) Then
                    column = StickyColumn
                    StickyColumn = -1
                Else
                    column = EditLineData(ldLength, line - 1)
                End If
            Else 'move up and stick here
                StickyColumn = column
            End If
            ' SpaceyColumn is set when the target line runs straight into the next one, so
            ' GetColumnLine keeps a caret at its end on that line.
            MaySetSpaceyColumn(line - 1, column)
            newPostn = EditLineData(ldStart, line - 1) + column
            If (ClickShift And 1) = fNone Then
                SetInsertionPoint(newPostn)
            ElseIf (ClickShift And 1) = fShift Then
                If newPostn < SelectStart + SelectLength Then SetSelection(newPostn, SelectStart + SelectLength - newPostn) _
                Else SetSelection(SelectStart, newPostn - SelectStart, 1)
            End If
            UndoClosed = True
        Else
            ' On the first line there is nowhere to go; the line is only scrolled into view.
            MayAutoScroll(line)
        End If
        Bugp(BUG_EDIT, "< EditArrowUp: SelectColumnStart " & SelectColumnStart & " SelectLineStart " & SelectLineStart & " StickyColumn " & StickyColumn & " SpaceyColumn " & SpaceyColumn)
    End Sub
    Public Sub MaySetSpaceyColumn(ByRef line As Integer, ByRef column As Integer)
        If EditLineData(ldStart, line) + EditLineData(ldLength, line) = EditLineData(ldStart, line + 1) Then
            SpaceyColumn = column
        Else
            SpaceyColumn = -1
        End If
    End Sub
    ''' <summary>
    ''' Works from the end of the selection and moves one position right, or with Shift grows the
    ''' selection at its end with the view following that end. At a line end followed by a break it
    ''' jumps to the next line's start; on a wrapped line it steps one character. Nothing happens
    ''' once the selection's end is past the last character.
    ''' </summary>
    Public Sub EditArrowRight()
        Dim newPostn As Integer
        If SelectStart + SelectLength < EditTextLength + 1 Then
            Dim column, line As Integer
            GetColumnLine(SelectStart + SelectLength, column, line)
            If column < EditLineData(ldLength, line) Then newPostn = SelectStart + SelectLength + 1 _
            Else If line < EditLineCount - 1 Then If Not EditLineData(ldStart, line + 1) = EditLineData(ldStart, line) + EditLineData(ldLength, line) _
            Then newPostn = EditLineData(ldStart, line + 1) _
            Else newPostn = SelectStart + SelectLength + 1
            ' Without Shift a selection collapses to a caret one position past its end.
            If (ClickShift And 1) = fNone Then
                SetInsertionPoint(newPostn)
            ElseIf (ClickShift And 1) = fShift Then
                If newPostn < SelectStart Then SetSelection(newPostn, SelectStart + SelectLength - newPostn) _
                Else SetSelection(SelectStart, newPostn - SelectStart, 1)
            End If
            UndoClosed = True
        End If
        StickyColumn = -1
        SpaceyColumn = -1
    End Sub
    ''' <summary>
    ''' Moves to the line below from the end of the selection, or with Shift extends that end. The
    ''' StickyColumn rule mirrors EditArrowUp, except that a stored column is restored when it is at
    ''' most the target line's length, and a move straight down with no clamping forgets it.
    ''' </summary>
    Public Sub EditArrowDown()
        Dim newPostn As Integer
        Dim column, line As Integer
        GetColumnLine(SelectStart + SelectLength, column, line)
        ' The caret moves down when it is above the last line. On the last line, with Shift up, a
        ' selection is only collapsed to its end.
        If line < EditLineCount - 1 Then
            Bugp(BUG_EDIT, "> EditArrowDown: line " & line & " column " & column & " StickyColumn " & StickyColumn & " SpaceyColumn " & SpaceyColumn)
            If column >= EditLineData(ldLength, line + 1) Then
                If StickyColumn = -1 Then StickyColumn = column
                column = EditLineData(ldLength, line + 1)
            ElseIf StickyColumn > column Then 'more sticky column remains
                If StickyColumn <= EditLineData(ldLength, line + 1) Then
                    column = StickyColumn
                    StickyColumn = -1
                Else
                    column = EditLineData(ldLength, line + 1)
                End If
            Else 'insertion point is optimal
                StickyColumn = -1
            End If
            ' SpaceyColumn is judged on the line being left and the one below it, with the new
            ' column.
            MaySetSpaceyColumn(line, column)
            newPostn = EditLineData(ldStart, line + 1) + column
            If (ClickShift And 1) = fNone Then
                SetInsertionPoint(newPostn)
            ElseIf (ClickShift And 1) = fShift Then
                If newPostn < SelectStart Then SetSelection(newPostn, SelectStart + SelectLength - newPostn) _
                Else SetSelection(SelectStart, newPostn - SelectStart, 1)
            End If
            UndoClosed = True
        ElseIf (ClickShift And 1) = fNone And Not SelectLength = 0 Then
            SetInsertionPoint(SelectStart + SelectLength)
        Else
            ' On the last line with Shift held or nothing selected, the line is only scrolled into
            ' view.
            MayAutoScroll(line)
        End If
        Bugp(BUG_EDIT, "< EditArrowDown: SelectColumnStart " & SelectColumnStart & " SelectLineStart " & SelectLineStart & " StickyColumn " & StickyColumn & " SpaceyColumn " & SpaceyColumn)
    End Sub
    ''' <summary>
    ''' Removes the selected characters and leaves a caret at SelectStart. Deleting the whole text
    ''' goes through SetEditText with an empty string, which reparses and resets the caret to 1.
    ''' Otherwise the text is spliced and its length recounted without touching the line table, and
    ''' callers clear ParseValid afterwards.
    ''' </summary>
    Public Sub EditDeleteSelection()
        Dim sText1, sText2 As String
        If SelectLength = EditTextLength Then
            SetEditText("")
        Else
            ' E.g. abcdef with SelectStart 2 and length 3: the middle case keeps Left 1 (a) and
            ' Right 6 - 2 - 3 + 1 = 2 (ef), giving aef.
            If SelectStart = 1 Then
                sText2 = Microsoft.VisualBasic.Right(EditText, EditTextLength - SelectLength)
                EditText = sText2
            ElseIf SelectStart + SelectLength = EditTextLength + 1 Then
                sText1 = Microsoft.VisualBasic.Left(EditText, SelectStart - 1)
                EditText = sText1
            Else
                sText1 = Microsoft.VisualBasic.Left(EditText, SelectStart - 1)
                sText2 = Microsoft.VisualBasic.Right(EditText, EditTextLength - SelectStart - SelectLength + 1)
                EditText = sText1 & sText2
            End If
            EditTextLength = Len(EditText)
            SelectLength = 0
            ' The highlight switches to caret mode, the control is repainted and SelectLineStart,
            ' still the selection's first line, is scrolled into view.
            InvertMode = imCaret
            InvertBlink = 1
            InvertOn()
            Refresh()
            MayAutoScroll(SelectLineStart)
        End If
    End Sub
    ''' <summary>
    ''' Keeps the line table in step with an insertion (positive offset) or removal (negative) at
    ''' charPosn without reparsing: the line holding charPosn changes length by offset and every
    ''' later line start moves by offset. E.g. adding 3 characters on a line starting at 20 with
    ''' length 10 makes it 13 long and moves the next start from 32 to 35.
    ''' </summary>
    Public Sub BiasEditLines(ByRef charPosn As Integer, ByRef offset As Integer)
        Dim line As Integer
        Dim column As Integer
        Dim iStartLine As Integer
        If EditLineCount > 0 Then
            GetColumnLine(charPosn, column, iStartLine)
            For line = iStartLine To EditLineCount - 1
                If line = iStartLine Then
                    EditLineData(ldLength, line) = EditLineData(ldLength, line) + offset
                Else
                    EditLineData(ldStart, line) = EditLineData(ldStart, line) + offset
                End If
            Next line
        End If
        If EditLineData(ldStart, 0) <> 1 Then
            Bug("********** BiasEditLines Exit Error: ********** EditLineData(ldStart, 0) " & EditLineData(ldStart, 0))
        End If
    End Sub
    Public Sub AddEditLine(ByRef charPosn As Integer)
        Dim column As Integer
        Dim line As Integer
        Dim iStartLine As Integer
        Dim lineShift As Integer
        If EditLineCount > 0 Then
            GetColumnLine(charPosn, column, iStartLine)
            'expand EditLines array if necessary
            frmMain.MayReDimEditLines(EditLineCount)
            'insert fields from iStartLine+1 to EditLineCount-1 down to iStartLine+2 to EditLineCount
            If iStartLine < EditLineCount - 1 Then
                ' Copying runs from the bottom up so each entry is moved before the one above
                ' overwrites it; every field from 0 to ldNumFields - 1 goes along.
                For line = EditLineCount To iStartLine + 2 Step -1
                    For lineShift = 0 To ldNumFields - 1
                        EditLineData(lineShift, line) = EditLineData(lineShift, line - 1)
                    Next lineShift
                Next line
            End If
            'bias EditLineData.ldStart at iStartLine + 1
            EditLineData(ldStart, iStartLine + 1) = charPosn + 2 'not correct for continued paragraphs
            EditLineData(ldLength, iStartLine + 1) = 0 're-measure
            EditLineData(ldFlags, iStartLine + 1) = 0
            EditLineCount = EditLineCount + 1
            If iStartLine + 2 < EditLineCount Then
                For line = iStartLine + 2 To EditLineCount - 1
                    EditLineData(ldStart, line) = EditLineData(ldStart, line) + 2
                Next line
            End If
        End If
        If EditLineData(ldStart, 0) <> 1 Then
            Bug("********** AddEditLine Exit Error: ********** EditLineData(ldStart, 0) " & EditLineData(ldStart, 0))
        End If
    End Sub
    ''' <summary>
    ''' MouseButtons divided by &amp;H100000 gives 1 for the left button, and ModifierKeys divided
    ''' by &amp;H10000 gives 1 for Shift, 2 for Control and 4 for Alt, added together; only the left
    ''' button is handled. The press acts at once through DoSingleClick and arms cmSingle so
    ''' MouseMove can turn it into a drag.
    ''' </summary>
    Private Sub ctlEdit_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim button As Short = eventArgs.Button \ &H100000
        Dim shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        If button = 1 Then
            ClickButton = button
            ClickShift = shift
            ClickX = CInt(X)
            ClickY = CInt(Y)
            DoSingleClick()
            ClickMode = cmSingle
        End If
    End Sub

    ''' <summary>
    ''' With the left button down, a move of more than 5 pixels on either axis from the press turns
    ''' the click into a drag anchored at SelectStart, the caret the press just placed; each later
    ''' move extends the selection through AdjustSelection.
    ''' </summary>
    Private Sub ctlEdit_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim button As Short = eventArgs.Button \ &H100000
        Dim shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        If button = 1 Then
            If ClickMode = cmSingle _
            And (Math.Abs(X - ClickX) > 5 Or Math.Abs(Y - ClickY) > 5) Then
                ClickMode = cmSelect
                ClickAnchor = SelectStart
                SpaceyColumn = -1
            End If
            If ClickMode = cmSelect Then
                AdjustSelection(CInt(X), CInt(Y))
                UndoClosed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releasing ends any click or drag; after a drag the undo step is closed.
    ''' </summary>
    Private Sub ctlEdit_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Dim button As Short = eventArgs.Button \ &H100000
        Dim shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        If ClickMode = cmSelect Then
            UndoClosed = True
        End If
        ClickMode = cmNone
    End Sub

    Private Sub ctlEdit_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Click
        If ClickButton = 1 Then
            'doing the click detail in DoSingleClick
        End If
    End Sub

    ''' <summary>
    ''' Shift-click extends the selection to the point; a click with no modifier at all places the
    ''' caret, and with Control or Alt but no Shift neither happens. An open Typing undo step stays
    ''' open across the click; any other step is closed.
    ''' </summary>
    Private Sub DoSingleClick()
        If (ClickShift And 1) = fShift Then
            AdjustSelection(ClickX, ClickY)
        ElseIf ClickShift = fNone Then
            StickyColumn = -1
            PlaceInsertionPoint(ClickX, ClickY)
        End If
        If Not UndoName = unTyping Then UndoClosed = True
    End Sub
    ''' <summary>
    ''' A double-click with no modifiers selects the word at the point, or the run of whitespace
    ''' when whitespace lies on both sides, and leaves a caret when neither applies. E.g. in the
    ''' cat, a click at position 6 between c and a scans right over a and t to wordEnd 8 and left to
    ''' c at 5, selecting cat.
    ''' </summary>
    Private Sub ctlEdit_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.DoubleClick
        If ClickButton = 1 Then
            If ClickShift = fNone Then

                Dim column, visLine As Integer
                Dim charPosn, line As Integer
                Dim slopX, slopY As Integer
                ConvertEditTextPoint(ClickX, ClickY, column, visLine, charPosn, line, slopX, slopY)
                Dim wordStart, wordEnd As Integer
                wordStart = charPosn
                wordEnd = charPosn
                ' A double-click right of the line's end sets SpaceyColumn, so a caret left there
                ' stays at the end of that line.
                If slopX > 0 Then
                    SpaceyColumn = column
                Else
                    SpaceyColumn = -1
                End If
                Dim sTest As String
                Dim nTermIndex As Integer
                '  find word from insertion point to right
                sTest = Mid$(EditText, charPosn, 1)
                If IsWord(sTest) Then
                    wordEnd = charPosn + 1
                    If wordEnd <> EditTextLength + 1 Then
                        For nTermIndex = charPosn To EditTextLength
                            sTest = Mid$(EditText, nTermIndex, 1)
                            If IsWord(sTest) Then wordEnd = nTermIndex + 1 Else Exit For
                        Next nTermIndex
                    End If
                End If
                If charPosn > 1 Then
                    sTest = Mid$(EditText, charPosn - 1, 1)
                    If IsWord(sTest) Then
                        wordStart = charPosn - 1
                        If wordStart <> 1 Then
                            For nTermIndex = charPosn - 1 To 1 Step -1
                                sTest = Mid$(EditText, nTermIndex, 1)
                                If IsWord(sTest) Then wordStart = nTermIndex Else Exit For
                            Next nTermIndex
                        End If
                    End If
                End If

                '  find any whitespace from insertion point to left and right and
                '  replace with left and right end of white space region
                ' or grab the word to left or right
                ' Don't do ws/word combo
                Dim bLeftWS As Boolean
                ' Whitespace on both sides overrides the word result and selects the whole
                ' whitespace run; with whitespace on one side only, the word found on the other
                ' side is kept.
                If charPosn > 1 Then
                    sTest = Mid$(EditText, charPosn - 1, 1)
                    bLeftWS = IsWS(sTest)
                    sTest = Mid$(EditText, charPosn, 1)
                    If bLeftWS And IsWS(sTest) Then
                        wordStart = charPosn - 1
                        If wordStart <> 1 Then
                            For nTermIndex = charPosn - 1 To 1 Step -1
                                sTest = Mid$(EditText, nTermIndex, 1)
                                If IsWS(sTest) Then wordStart = nTermIndex Else Exit For
                            Next nTermIndex
                        End If
                        wordEnd = charPosn + 1
                        If wordEnd <> EditTextLength + 1 Then
                            For nTermIndex = charPosn To EditTextLength
                                sTest = Mid$(EditText, nTermIndex, 1)
                                If IsWS(sTest) Then wordEnd = nTermIndex + 1 Else Exit For
                            Next nTermIndex
                        End If
                    End If
                End If

                ' Equal ends mean nothing to select, so a caret is placed instead.
                If wordStart = wordEnd Then
                    SetInsertionPoint(wordStart)
                Else
                    SetSelection(wordStart, wordEnd - wordStart)
                End If
            End If
            StickyColumn = -1
        End If
        ' Clearing the click state keeps the following MouseMove from starting a drag, and the
        ' undo step is closed unless it is Typing.
        ClickButton = 0
        ClickMode = cmNone
        If Not UndoName = unTyping Then UndoClosed = True
    End Sub
    ''' <summary>
    ''' Shows the scroll bar only when there are more lines than fit, and keeps the highest
    ''' reachable Value, Maximum - LargeChange + 1, equal to EditLineCount - EditVisLines. E.g. 100
    ''' lines, 24 visible and LargeChange 23 give Maximum 98 and a reachable top of 76.
    ''' </summary>
    Public Sub SetupScroll()
        If EditLineCount > EditVisLines Then
            scrEditV.Minimum = 0
            If ((scrEditV.Maximum - scrEditV.LargeChange) + 1) _
            <> EditLineCount - EditVisLines Then
                scrEditV.Maximum = EditLineCount - EditVisLines + scrEditV.LargeChange - 1
            End If
            If Not scrEditV.Visible Then scrEditV.Visible = True
            Dim newLargeChange As Short
            ' LargeChange is kept one line less than a page, and at least 1; Maximum moves by the
            ' same amount so the reachable top set above stays put.
            If EditVisLines <= 0 Then
                newLargeChange = 1
                scrEditV.Maximum = scrEditV.Maximum + newLargeChange - scrEditV.LargeChange
                scrEditV.LargeChange = newLargeChange
            ElseIf Not scrEditV.LargeChange = EditVisLines - 1 Then
                newLargeChange = EditVisLines - 1
                scrEditV.Maximum = scrEditV.Maximum + newLargeChange - scrEditV.LargeChange
                scrEditV.LargeChange = newLargeChange
            End If
            scrEditV.Refresh()
        ElseIf scrEditV.Visible Then
            scrEditV.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Only the sign of Delta is used: each wheel event scrolls three lines whatever its size.
    ''' </summary>
    Private Sub ctlEdit_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        If e.Delta > 0 Then
            MayScrollUp()
        ElseIf e.Delta < 0 Then
            MayScrollDown()
        End If
    End Sub

    ''' <summary>
    ''' SetupScroll runs first so the range matches the current line count before the new top is
    ''' clamped.
    ''' </summary>
    Private Sub MayScrollUp(Optional ByVal iIncrement As Integer = 3)
        SetupScroll()
        MayScrollTo(scrEditV.Value - iIncrement)
    End Sub

    Private Sub MayScrollDown(Optional ByVal iIncrement As Integer = 3)
        SetupScroll()
        MayScrollTo(scrEditV.Value + iIncrement)
    End Sub
    ''' <summary>
    ''' Clamps the new top line to the scroll range and scrolls only on a change. The upper limit
    ''' Maximum - EditVisLines + 2 equals Maximum - LargeChange + 1 while LargeChange is
    ''' EditVisLines - 1, e.g. 98 - 24 + 2 = 76.
    ''' </summary>
    Private Sub MayScrollTo(ByVal iNewTopLine As Integer)
        If scrEditV.Visible Then
            If iNewTopLine < scrEditV.Minimum Then iNewTopLine = scrEditV.Minimum
            If iNewTopLine > (scrEditV.Maximum - EditVisLines + 2) Then iNewTopLine = scrEditV.Maximum - EditVisLines + 2
            If iNewTopLine <> scrEditV.Value Then
                scrEditV.Value = iNewTopLine
                ScrollTo(scrEditV.Value)
                Sleep(50)
                Bugp(BUG_EVENT, "- MayScrollTo: iNewTopLine" & iNewTopLine)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dragging the thumb scrolls live; every scroll action ends with EndScroll, which applies the
    ''' final value, so arrow and page clicks land there too.
    ''' </summary>
    Private Sub scrEditV_Scroll(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles scrEditV.Scroll
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.ThumbTrack
                ScrollTo(eventArgs.NewValue)
            Case System.Windows.Forms.ScrollEventType.EndScroll
                ScrollChange(eventArgs.NewValue)
        End Select
    End Sub

    Private Sub ScrollChange(ByVal newScrollValue As Integer)
        If EditTopLine <> newScrollValue Then EditScrollTo(newScrollValue)
    End Sub

    Private Sub ScrollTo(ByVal newScrollValue As Integer)
        If EditTopLine <> newScrollValue Then EditScrollTo(newScrollValue)
    End Sub

    ''' <summary>
    ''' Changing EditTopLine alone moves nothing on screen; the whole control is repainted from the
    ''' new top line.
    ''' </summary>
    Private Sub EditScrollTo(ByVal newScrollValue As Integer)
        EditTopLine = newScrollValue
        Redraw()
    End Sub
    ''' <summary>
    ''' Scrolls the least amount needed to keep startLine visible with MayScrollMarginUp lines above it, or
    ''' endLine visible with MayScrollMarginDown lines below it. With a separate endLine, the range is cut to
    ''' what fits so the start stays on screen. For example, with 30 visible lines and startLine 50,
    ''' endLine is limited to 79 - MayScrollMarginUp - MayScrollMarginDown.
    ''' </summary>
    Private Sub MayAutoScroll(ByVal startLine As Integer, Optional ByVal endLine As Integer = -1, Optional ByVal showEndLine As Boolean = False)
        Dim rangeMax, clippedLine, topLine As Integer

        If 0 And BugSwitch Then Bug("> MayAutoScroll: EditTopLine " & EditTopLine & " scrEditV.Value " & scrEditV.Value & " startLine " & startLine & " endLine " & endLine & " showEndLine " & showEndLine)
        ' Without a visible scroll bar nothing scrolls and EditTopLine keeps its value.
        If Not scrEditV.Visible Then Exit Sub

        topLine = scrEditV.Value

        ' With no endLine, or when showEndLine is set, only startLine is kept in view.
        If endLine = -1 Or showEndLine Then
            endLine = startLine ' moving cursor or keeping selection start in view
        Else
            rangeMax = startLine + EditVisLines - 1 - MayScrollMarginUp - MayScrollMarginDown
            If endLine > rangeMax Then endLine = rangeMax
        End If
        If startLine < topLine Then
            ' Scrolling up aims MayScrollMarginUp lines above startLine, passed through lngClip
            ' with the scroll range as bounds, and only ever moves the view up: e.g. top 40,
            ' startLine 35 and a margin of 2 aim at a top of 33.
            clippedLine = CInt(lngClip(startLine - MayScrollMarginUp, scrEditV.Minimum, scrEditV.Maximum - scrEditV.LargeChange + 1))
            If 0 And BugSwitch Then Bug("- MayAutoScroll up: topLine " & topLine & " startLine " & startLine & " endLine " & endLine & " targetTopLine " & clippedLine)
            If clippedLine < topLine Then scrEditV.Value = clippedLine : Sleep(50)
        Else
            ' The top line is chosen so that endLine + MayScrollMarginDown is the last visible row. For
            ' example, with 30 visible rows and endLine 40, the top becomes 40 + MayScrollMarginDown - 29.
            clippedLine = CInt(lngClip(endLine + MayScrollMarginDown - EditVisLines + 1, scrEditV.Minimum, scrEditV.Maximum - scrEditV.LargeChange + 1))
            If 0 And BugSwitch Then Bug("- MayAutoScroll down: topLine " & topLine & " startLine " & startLine & " endLine " & endLine & " targetTopLine " & clippedLine)
            If clippedLine > topLine Then scrEditV.Value = clippedLine : Sleep(50)
        End If
        ' EditTopLine is taken back from the scroll bar here, so the two stay equal, and the
        ' control is repainted.
        EditTopLine = scrEditV.Value
        Refresh()
        If 0 And BugSwitch Then Bug("< MayAutoScroll:")
    End Sub
    ''' <summary>
    ''' Places a caret at the clicked point. A click right of a line's end sets SpaceyColumn so the
    ''' caret stays at that line's end. SetInsertionPoint, which repaints and restarts the caret,
    ''' runs only when the position, the selection or either remembered column changed;
    ''' ConvertEditTextPoint may itself change StickyColumn.
    ''' </summary>
    Private Function PlaceInsertionPoint(ByVal X As Integer, ByVal Y As Integer)
        Dim charPosn, column, row, line, slopX, slopY, spaceyColumnSave, stickyColumnSave As Integer

        spaceyColumnSave = SpaceyColumn
        stickyColumnSave = StickyColumn
        ConvertEditTextPoint(X, Y, column, row, charPosn, line, slopX, slopY)
        If slopX > 0 Then
            SpaceyColumn = column
        Else
            SpaceyColumn = -1
        End If
        If Not (SelectStart = charPosn) Or Not (SelectLength = 0) _
        Or Not (spaceyColumnSave = SpaceyColumn) Or Not (stickyColumnSave = StickyColumn) Then
            SetInsertionPoint(charPosn)
        End If
    End Function
    ''' <summary>
    ''' In a drag the selection runs between ClickAnchor and the point in whichever order they fall,
    ''' and a point on the anchor gives a caret. Shift-click keeps the far end instead: a point
    ''' before the start moves the start, any other point sets the end. E.g. a selection at 10 of
    ''' length 5 becomes 7 of length 8 on a click at 7, or 10 of length 10 on a click at 20.
    ''' </summary>
    Private Function AdjustSelection(ByVal X As Integer, ByVal Y As Integer)
        Dim charPosn, column, row, line, slopX, slopY As Integer
        ConvertEditTextPoint(X, Y, column, row, charPosn, line, slopX, slopY)
        If ClickMode = cmSelect Then
            If charPosn < ClickAnchor Then
                If Not charPosn = SelectStart Then SetSelection(charPosn, ClickAnchor - charPosn)
            ElseIf charPosn = ClickAnchor Then
                If Not charPosn = SelectStart + SelectLength Then SetInsertionPoint(ClickAnchor)
            Else
                If Not charPosn = SelectStart + SelectLength Then SetSelection(ClickAnchor, charPosn - ClickAnchor, 1)
            End If
        Else
            If Not charPosn = SelectStart And Not charPosn = SelectStart + SelectLength Then
                If charPosn < SelectStart Then
                    SetSelection(charPosn, SelectStart + SelectLength - charPosn, -1)
                Else
                    SetSelection(SelectStart, charPosn - SelectStart, fNone)
                End If
            End If
        End If
        ' Dragging past the top or bottom edge scrolls: slopY counts the rows outside the view,
        ' and the target line lies that many rows above the top or below the bottom visible row.
        If (slopY < 0) Then
            MayAutoScroll(EditTopLine + slopY)
        ElseIf (slopY > 0) Then
            MayAutoScroll(EditTopLine + slopY + EditVisLines - 1)
        End If
    End Function
    ''' <summary>
    ''' Sets a caret with an empty selection. InvertOff hides the old highlight before the fields
    ''' change and InvertOn shows the caret at once afterwards. autoScroll -1, the default, scrolls
    ''' to the caret's line, 1 scrolls to scrollLine and any other value leaves the view;
    ''' frmMain.RedrawEditText and SetPreviousNextEnables are called in every case.
    ''' </summary>
    Public Function SetInsertionPoint(ByRef charPosn As Integer, Optional ByRef autoScroll As Integer = -1, Optional ByRef scrollLine As Integer = -1)
        Dim column, line As Integer
        ResetFilterIdle()
        InvertOff()
        SelectStart = charPosn
        SelectLength = 0
        GetColumnLine(charPosn, column, line)
        SelectLineStart = line
        SelectLineEnd = line
        SelectColumnStart = column
        SelectColumnEnd = column
        InvertMode = imCaret
        InvertBlink = 1
        InvertOn()
        frmMain.RedrawEditText()
        If autoScroll = -1 Then
            MayAutoScroll(SelectLineStart)
        ElseIf autoScroll = 1 Then
            MayAutoScroll(scrollLine)
        End If
        frmMain.SetPreviousNextEnables()
    End Function
    ''' <summary>
    ''' Sets a selection and its cached lines and columns, but only when start or length differ, so
    ''' repeated calls with the same range do not repaint or scroll. autoScroll -1 keeps the range
    ''' in view, 1 follows the end line and any other value leaves the view alone.
    ''' </summary>
    Public Function SetSelection(ByVal charPosn As Integer, ByVal length As Integer, Optional ByRef autoScroll As Integer = -1)
        Dim column, line As Integer
        ResetFilterIdle()
        If Not SelectStart = charPosn Or Not SelectLength = length Then
            InvertOff()
            SelectStart = charPosn
            SelectLength = length
            GetColumnLine(SelectStart, column, line)
            SelectLineStart = line
            SelectColumnStart = column
            GetColumnLine(SelectStart + SelectLength, column, line)
            SelectLineEnd = line
            SelectColumnEnd = column
            InvertMode = imSelect
            InvertBlink = 0
            InvertOn()
            If autoScroll = -1 Then
                MayAutoScroll(SelectLineStart, SelectLineEnd)
            ElseIf autoScroll = 1 Then
                MayAutoScroll(SelectLineEnd)
            End If
        End If
        frmMain.SetPreviousNextEnables()
    End Function
    ''' <summary>
    ''' Maps a point in pixels to a visible row, line, column and character position. slopX and
    ''' slopY say how far the point lies outside: rows above (negative) or below the view, columns
    ''' left of the margin, or columns past the line's end. A point below the last line maps to the
    ''' end of the text.
    ''' </summary>
    Private Sub ConvertEditTextPoint(ByVal X As Integer, ByVal Y As Integer, ByRef column As Integer, ByRef row As Integer,
      ByRef charPosn As Integer, ByRef line As Integer, ByRef slopX As Integer, ByRef slopY As Integer)
        ' First, get pixels into char units.
        Dim pixelX, pixelY As Integer
        pixelX = X - MarginLTRB
        ' Subtracting half a line before the rounding division picks the row band the point is in:
        ' with MarginLTRB 4 and 16-pixel lines, Y 45 gives 33 / 16, about 2.06, row 2, the band
        ' from 36 to 52.
        pixelY = Y - MarginLTRB - EditLineHeight / 2
        ' The column division rounds too, so the right half of a character maps to the position
        ' after it: 8-pixel characters and pixelX 13 give 1.625, column 2.
        column = pixelX / EditCharWidth
        row = pixelY / EditLineHeight
        slopX = 0
        slopY = 0
        If row < 0 Then slopY = row : row = 0
        If row >= EditVisLines Then slopY = row - EditVisLines + 1 : row = EditVisLines - 1
        If column < 0 Then slopX = column : column = 0
        Bug("ConvertEditTextPoint PRELIM: X " & X & " Y " & Y & " pixelX " & pixelX & " EditLineHeight " & EditLineHeight & " pixelY " & pixelY & " column " & column & " row " & row & " slopY " & slopY)
        ' Next, compute the text point.
        line = row + EditTopLine
        If line < EditLineCount Then
            ' Past the line's end the column is clamped to the line length and slopX is set to at
            ' least 1, even exactly at the end, so PlaceInsertionPoint treats the click as
            ' end-of-line; StickyColumn takes that column.
            If column >= EditLineData(ldLength, line) Then
                slopX = column - EditLineData(ldLength, line) + 1
                column = EditLineData(ldLength, line) : StickyColumn = column
            Else
                StickyColumn = -1
            End If
            charPosn = EditLineData(ldStart, line) + column
        Else
            line = EditLineCount - 1
            row = line - EditTopLine
            column = EditLineData(ldLength, line)
            charPosn = EditTextLength + 1
            StickyColumn = -1
            SpaceyColumn = -1
        End If
        Bug("ConvertEditTextPoint: X " & X & " Y " & Y & " column " & column & " row " & row & " char " & charPosn & " line " & line & " slopY " & slopY)
    End Sub
    Public Sub GetColumnLine(ByRef charPosn As Integer, ByRef column As Integer, ByRef line As Integer)
        Dim oLine As Integer

        If EditTextLength = 0 Or charPosn = 0 Then
            column = 0
            line = 0
        ElseIf EditLineData(ldStart, 0) > 1 Then
            Bug("********** GetColumnLine first line start Error: ********** charPosn " & charPosn & " EditLineData(ldStart, 0) " & EditLineData(ldStart, 0))
            column = 0
            line = 0
        Else
            column = -1
            If EditLineCount > 1 Then
                For oLine = 0 To EditLineCount - 1
                    If EditLineData(ldStart, oLine) > charPosn Then
                        line = oLine - 1
                        column = charPosn - EditLineData(ldStart, oLine - 1)
                        Exit For
                    ElseIf EditLineData(ldStart, oLine) = charPosn AndAlso oLine > 0 Then
                        ' The end of the previous line is chosen only while SpaceyColumn is at
                        ' least that line's column for this position, as set by MaySetSpaceyColumn
                        ' or a click past a line's end.
                        If SpaceyColumn >= charPosn - EditLineData(ldStart, oLine - 1) Then
                            line = oLine - 1
                            column = charPosn - EditLineData(ldStart, oLine - 1)
                            Exit For
                        Else
                            line = oLine
                            column = 0
                            Exit For
                        End If
                    End If
                Next oLine
                If column = -1 Then ' charPosn at last text in the last line
                    line = EditLineCount - 1
                    column = charPosn - EditLineData(ldStart, EditLineCount - 1)
                End If
            Else ' EditLineCount <= 1
                line = 0
                column = charPosn - EditLineData(ldStart, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each enabled option draws black lines straight onto the control outside of painting, so they
    ''' last only until the next repaint: TitleC a centre cross, TitleAS a fixed inset box, TitleTS
    ''' a box from the TitleTS bounds.
    ''' </summary>
    Private Sub DrawGuidelines()
        ' this sub draws guidelines for the 640x480 display

        Dim gx As System.Drawing.Graphics = CreateGraphics()
        ' guideline color is black
        ' draw screen alignment boxes

        If TitleC Then
            gx.DrawLine(New Pen(System.Drawing.Color.Black), 0, 240, 640, 240)   ' draw H centerline
            gx.DrawLine(New Pen(System.Drawing.Color.Black), 320, 0, 320, 480)   ' draw V centerline
        End If
        If TitleAS Then
            gx.DrawLine(New Pen(System.Drawing.Color.Black), 32, 24, 608, 24)
            gx.DrawLine(New Pen(System.Drawing.Color.Black), 608, 24, 608, 456)
            gx.DrawLine(New Pen(System.Drawing.Color.Black), 608, 456, 32, 456)
            gx.DrawLine(New Pen(System.Drawing.Color.Black), 32, 456, 32, 24)
        End If

        If TitleTS Then
            gx.DrawLine(New Pen(System.Drawing.Color.Black), TitleTSLeft, TitleTSTop, TitleTSRight, TitleTSTop)
            gx.DrawLine(New Pen(System.Drawing.Color.Black), TitleTSRight, TitleTSTop, TitleTSRight, TitleTSBottom)
            gx.DrawLine(New Pen(System.Drawing.Color.Black), TitleTSRight, TitleTSBottom, TitleTSLeft, TitleTSBottom)
            gx.DrawLine(New Pen(System.Drawing.Color.Black), TitleTSLeft, TitleTSBottom, TitleTSLeft, TitleTSTop)
        End If

    End Sub

End Class
''' <summary>The editor's scroll bar: it scrolls with the mouse and leaves the keyboard to the editor.</summary>
Friend Class EditScrollBar
    Inherits System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' A control that is not selectable does not take focus when clicked, so keystrokes keep going
    ''' to the editor while the bar is used.
    ''' </summary>
    Public Sub New()
        SetStyle(System.Windows.Forms.ControlStyles.Selectable, False)
    End Sub
End Class

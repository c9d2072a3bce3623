Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 when the line from LineStart to CharCount is wider than the wrap width, after
    ''' moving the scan back to the chosen break. Otherwise it returns FALSE and leaves the scan
    ''' alone. Justified lines lose IndentColumn from the width, and item lines after an item's
    ''' first line lose HangingIndent, e.g. TitleCharPerLine 32 with HangingIndent 3 wraps at
    ''' 29.
    ''' </summary>
    Private Function MayBreakWideLine() As Integer
        Dim iWrapWidth As Integer
        Dim retval As Integer
        Dim lNeedBreak As Boolean

        If (ParseMode = pmJustify) And (JustifyMode = jmIndent) And (LineCount >= JustifyFirstLine) And (LineCount <= JustifyLastLine) Then
            iWrapWidth = TitleCharPerLine - IndentColumn
        ElseIf (ParseMode = pmFilter) And FilterItems And FilterHangingItems And (HangingIndent > 0) And (LineCount > ItemFirstLine) Then
            iWrapWidth = TitleCharPerLine - HangingIndent
        Else
            iWrapWidth = TitleCharPerLine
        End If

        retval = FALSE

        ' A line exactly as wide as the wrap width is kept; only a wider one is broken.
        lNeedBreak = CharCount - LineStart > iWrapWidth
        ' Every branch sets CharCount to the last kept character and rereads from the next
        ' one. pChar then moves CharCount on by one, so LineEnd below lands one past the value
        ' set in the branch.
        If lNeedBreak Then
            If WordCount = 0 Then
                ' With no word started on this line the text is cut at the width, e.g.
                ' LineStart 10 and width 29 keep characters up to 38.
                CharCount = LineStart + iWrapWidth - 1
                TextOffset = CharCount + 1
                NextChar = pChar
            ElseIf WordEnd - LineStart = iWrapWidth Then
                ' The scan is only moved back when a space sits at WordEnd and the scan is not
                ' already just past it; otherwise this branch leaves the position unchanged.
                If (CharCount <> WordEnd + 1) And (Mid(EditText, WordEnd, 1) = " ") Then
                    CharCount = WordEnd
                    TextOffset = CharCount + 1
                    NextChar = pChar
                End If
            ElseIf (WordCount = 1) And (WordEnd - LineStart > iWrapWidth)
                'word longer than wrapwidth
                CharCount = WordStart + iWrapWidth - 1
                TextOffset = CharCount + 1
                NextChar = pChar
            ElseIf WordEnd - LineStart < iWrapWidth
                'word fits on line
                CharCount = WordEnd
                TextOffset = CharCount + 1
                NextChar = pChar
            ElseIf (WSEnd - WSStart > 1) And (WSEnd = WordStart)
                'carry prev word to next line
                CharCount = WSStart
                TextOffset = CharCount + 1
                NextChar = pChar
            Else
                'break current word. just prior to this char
                CharCount = WordStart - 1
                TextOffset = CharCount + 1
                NextChar = pChar
            End If
            ' LineEnd and WordEnd both mark the break so the next line starts there.
            LineEnd = CharCount
            WordEnd = CharCount
            retval = 1
        End If

        MayBreakWideLine = retval
    End Function

    ''' <summary>
    ''' Acts only at the very start of a line, with no word yet, on the first line or after a
    ''' line that ended in a return (ldFlagReturn). Returns 1 when a return was inserted.
    ''' </summary>
    Private Function MayBreakItemLine() As Integer 'PAR_BREAK
        '2 functions:  1) prevent dropped items on consecutive lines.
        '2) insert CRLF before item if Filter On and not part/first of a paragraph

        Dim iItemType As Integer
        Dim retval As Integer
        Dim bAtPARBreak As Boolean

        retval = FALSE
        iItemType = FALSE

        If LineCount = 0 Then
            bAtPARBreak = True
        ElseIf (EditLineData(ldFlags, LineCount - 1) And ldFlagReturn) <> FALSE Then
            bAtPARBreak = True
        End If

        If (WordCount <> 0) Or Not bAtPARBreak Then
            Exit Function
        End If

        CharStart = CharCount
        iItemType = IsItemBreak(CharCount) 'note does NOT increment CharCount
        If iItemType <> FALSE Then 'starting a listed item
            ' MayBreakWideLine uses this indent width and first line to narrow the item's
            ' following lines.
            HangingIndent = iItemType
            ItemFirstLine = LineCount

            ' A return is inserted only when the paragraph already has lines, so an item that
            ' opens a paragraph gets no extra break.
            If ParagraphLineCount <> FALSE Then
                ' The inserted CRLF becomes NextChar, so the item moves to a new line once the
                ' scanner parses that return.
                InsertEditText(CharCount, pCRLF())
                LineEnd = CharCount
                WordEnd = CharCount
                retval = 1
            End If
        End If

        MayBreakItemLine = retval
    End Function

    ''' <summary>
    ''' Returns the hanging indent width in columns for a listed item at charPosn, or FALSE.
    ''' Only the first 10 characters after leading whitespace are inspected, so a marker whose
    ''' space falls later is not found. "12. Minutes" gives 4. A one-character marker with "."
    ''' or ":", such as "A. Budget", gives 3, but only when NextChar is a letter.
    ''' </summary>
    Private Function IsItemBreak(ByVal charPosn As Integer) As Integer 'PAR_BREAK and PAR_ITEM
        Dim iIBPosn As Integer
        Dim retval As Integer
        Dim pos As Integer
        Dim sKeyword As String
        Dim sItemType As String
        Dim sThisText As String
        Dim sTestChar As String
        Dim pt As Integer

        retval = FALSE
        ' Nothing is an item when item filtering is off or the position is at or past the last
        ' character.
        If (charPosn >= EditTextLength) Or (FilterItems = 0) Then
            Exit Function
        End If

        sTestChar = Mid(EditText, charPosn, 1)
        Do While IsWS(sTestChar)
            If charPosn >= EditTextLength Then
                Exit Function
            End If
            charPosn += 1
            sTestChar = Mid(EditText, charPosn, 1)
        Loop

        sTestChar = Mid(EditText, charPosn, 1)
        If IsLetter(sTestChar) Or IsNumber(sTestChar) Then
            'starting a word: check to see if its a keyword
            sItemType = Mid(EditText, charPosn, 10)
            pos = MyInStr(sItemType, " ")
            pt = MyInStr(sItemType, ".")
            If pos > 1 Then
                sThisText = Mid(sItemType, pos - 1, 1)
                If (sThisText = ".") Or (sThisText = ":") Then
                    sKeyword = Mid(sItemType, 1, pos - 2)
                Else
                    sKeyword = Mid(sItemType, 1, pos - 1)
                    sThisText = ""
                End If
                ' This tests NextChar, the scanner's current character, not the character at
                ' charPosn.
                If IsLetter(NextChar) And sThisText <> "" And pos = 3 Then
                    'Capital Letter followed by one-word following by punctuation
                    pos = 1
                    iIBPosn = 3
                ElseIf IsNumeric(sKeyword) And pt > 0 And pt < pos Then
                    'number-punctuation-1 word
                    iIBPosn = pos
                    pos = 1
                Else
                    pos = 0
                End If
            End If
        End If

        If pos <> FALSE Then
            retval = iIBPosn
        End If

        IsItemBreak = retval
    End Function

    ''' <summary>
    ''' Consumes a whitespace run. When filtering applies, whitespace at the start of a line is
    ''' removed and any longer run elsewhere is cut to one character, e.g. three spaces between
    ''' words leave one.
    ''' </summary>
    Private Sub ParseWS()
        CharStart = CharCount
        Do While (NextChar <> "") And IsWS(NextChar)
            NextChar = pChar
        Loop

        If (ParseMode = pmFilter And (FilterSpaces Or (FilterItems And FilterHangingItems))) Or (ParseMode = pmJustify And (LineCount >= JustifyFirstLine) And (LineCount <= JustifyLastLine)) Then
            If CharStart = LineStart Then 'a filtered WS at LineStart is always skipped
                SpliceEditText(CharStart, CharCount - CharStart)
            ElseIf (CharCount - CharStart) > 1 Then 'else skip all but 1 WS
                SpliceEditText(CharStart + 1, CharCount - CharStart - 1)
            End If
        End If
    End Sub

    Private Sub ParsePR()
        Do While (NextChar <> "") And IsPR(NextChar)
            NextChar = pChar
        Loop
    End Sub

    ''' <summary>
    ''' Returns 1 when the return stays a line break, and FALSE when it has been joined into the
    ''' line. A return is kept when the line has text before it and the next text is a listed
    ''' item or another return, which keeps items and blank lines apart. It is also kept when it
    ''' starts the line and the line above carries the PAR bit.
    ''' </summary>
    Private Function ParseCR()
        'CR, LF, CRLF, and LFCR are valid returns
        'if returns are filtered out
        'delete characters from CRStart to CREnd remove CR from EditFile
        If Not IsCR(NextChar) Then
            Bug("WARNING: ParseCR CR NOT found: CharCount " & CharCount)
        End If

        CRStart = CharCount
        'assume first character is CR
        NextChar = pChar
        If IsLF(NextChar) Then
            NextChar = pChar
        End If
        CREnd = CharCount 'note: CREnd is in past - CharCount has advanced 1 char!
        Dim retval = 1 'default: use code at bottom
        If (ParseMode = pmFilter) And (FilterReturns) Then

            'are we really filtering these returns?
            Dim CRPrevChar As String
            If (CRStart > 1) Then
                CRPrevChar = Mid(EditText, CRStart - 1, 1)
                ' An LF before the return is treated as a return, so the end of an earlier
                ' CRLF or LFCR pair counts as a preceding return.
                If CRPrevChar = pLF() Then
                    CRPrevChar = pCR()
                End If
            Else
                CRPrevChar = " "
            End If
            Dim CurCharStr As String
            CurCharStr = Mid(EditText, CharCount, 1)

            Dim bHaveCRStart, bIsBreak, bIsCurCR, bIsPrevCR, bAbovePAR As Boolean
            bHaveCRStart = (CRStart <> LineStart)
            bIsBreak = (IsItemBreak(CharCount) <> FALSE)
            bIsCurCR = IsCR(CurCharStr)
            bIsPrevCR = IsCR(CRPrevChar)
            'if first of line is a CR and prev line is PAR then lock in place
            'OR this is the only line in the paragraph
            If (LineCount > 0) And bIsPrevCR Then
                bAbovePAR = (EditLineData(ldFlags, LineCount - 1) And ldFlagPar) <> FALSE
            Else
                bAbovePAR = False
            End If
            If (bHaveCRStart And (bIsBreak Or bIsCurCR)) Or
                    (Not bHaveCRStart And bAbovePAR) Then
                ParseCR = retval
                Exit Function
            End If

            ' CRStart to CREnd covers one or two characters: the CR alone or with its LF.
            SpliceEditText(CRStart, CREnd - CRStart)
            If Not IsWS(CRPrevChar) Then
                ' The space takes the place of the removed return so the words on either side
                ' do not run together; it becomes NextChar and is parsed next.
                InsertEditText(CharCount, " ")
            ElseIf IsWS(CurCharStr) Then
                'eat a space to which CR was replaced
                CharCount = WSStart - 1
                TextOffset = CharCount + 1
                NextChar = pChar
            End If

            retval = FALSE
        End If
        ParseCR = retval
    End Function

    ''' <summary>
    ''' Removes chars characters starting at posn; a zero or negative count does nothing. The
    ''' branch lengths rely on EditTextLength matching Len(EditText) on entry. E.g. "abXYcd"
    ''' with posn 3 and chars 2 keeps Left 2 "ab" and Right 2 "cd".
    ''' </summary>
    Private Sub SpliceEditText(ByRef posn As Integer, ByRef chars As Integer)
        Dim Pre_String As String
        Dim Post_String As String

        If chars <= 0 Then
            Exit Sub
        End If

        If posn = 1 Then 'Removing FIRST chars of EditText
            EditText = VB.Right(EditText, EditTextLength - posn - chars + 1)
        ElseIf CharCount > EditTextLength Then 'removing trailing chars
            EditText = VB.Left(EditText, posn - 1)
        Else
            Pre_String = VB.Left(EditText, posn - 1)
            Post_String = VB.Right(EditText, EditTextLength - posn - chars + 1)
            EditText = Pre_String & Post_String
        End If

        'Reset TextOffset, CharCount, and NextChar
        TextOffset = posn
        ' The scan restarts at posn, so NextChar is the character that followed the removed
        ' run and CharCount ends equal to posn.
        CharCount = TextOffset - 1
        NextChar = pChar

        EditTextLength = Len(EditText)
    End Sub

    ''' <summary>
    ''' Inserts sText before posn and restarts the scan there, so NextChar is the first
    ''' inserted character and is parsed next.
    ''' </summary>
    Private Sub InsertEditText(ByRef posn As Integer, ByRef sText As String)
        Dim Pre_String As String
        Dim Post_String As String

        If Len(sText) <= 0 Then
            Exit Sub
        End If

        If posn = 1 Then
            EditText = sText & EditText
        ElseIf CharCount > EditTextLength Then
            EditText = EditText & sText
        Else
            Pre_String = VB.Left(EditText, posn - 1)
            Post_String = VB.Right(EditText, EditTextLength - posn + 1)
            EditText = Pre_String & sText & Post_String
        End If

        'Reset TextOffset, CharCount, and NextChar
        TextOffset = posn
        CharCount = TextOffset - 1
        NextChar = pChar

        EditTextLength = Len(EditText)
    End Sub

    ''' <summary>
    ''' Returns the character at TextOffset and advances TextOffset and CharCount together,
    ''' keeping CharCount one behind TextOffset. Past the end it returns an empty string with
    ''' CharCount at length + 1, which ends the loops that test NextChar &lt;&gt; "".
    ''' </summary>
    Private Function pChar() As String 'PAR_BREAK
        Dim Pre_String, Post_String As String

        'CharCount, CR and LF count as a characters in the file
        If CharCount < EditTextLength Then

            pChar = Mid(EditText, TextOffset, 1)
            TextOffset = TextOffset + 1
            CharCount = CharCount + 1

            'replace TAB and NBSP with SPACE to maintain PAR_BREAK offsets
            If ParseMode = pmFilter Then
                ' A tab or no-break space is overwritten with a single space in EditText. The
                ' length stays the same, so stored offsets stay valid.
                If (pChar = pTab()) Or (pChar = pNBSpace()) Then

                    'PAR_BREAK: replace this char with a SPACE
                    If CharCount = 1 Then
                        Post_String = VB.Right(EditText, EditTextLength - 1)
                        EditText = " " & Post_String
                    ElseIf CharCount = EditTextLength Then
                        Pre_String = VB.Left(EditText, CharCount - 1)
                        EditText = Pre_String & " "
                    Else
                        Pre_String = VB.Left(EditText, CharCount - 1)
                        Post_String = VB.Right(EditText, EditTextLength - CharCount)
                        EditText = Pre_String & " " & Post_String
                    End If
                    pChar = Mid(EditText, CharCount, 1)
                End If
            End If
        Else
            'Return empty char and set counters past EOF
            pChar = ""
            TextOffset = EditTextLength + 2
            CharCount = EditTextLength + 1
        End If
    End Function

    Public Sub TraceParse(ByRef msg As String)
        Dim i As Integer

        Bug("***** " & msg & ": EditLineData *****")
        For i = 0 To EditLineCount - 1
            TraceLine("", i)
        Next i
        Bug("********** Parse End **********")
    End Sub

    Public Sub TraceEditText(ByRef msg As String)
        Bug("***** " & msg & ": EditText *****")
        Bug(EditText & pCRLF())
        Bug("********** EditText End **********")
    End Sub

    ''' <summary>
    ''' EditLineData(ldStart, line) is the line's start in EditText, (ldLength, line) its length,
    ''' and (ldFlags, line) the flag bits named below.
    ''' </summary>
    Public Sub TraceLine(ByRef msg As String, ByRef line As Integer)
        Dim bits As Integer
        Dim sTrace As String

        sTrace = msg & LeadingDigitsString(line, 3, "0", False) & pQuote()
        sTrace = sTrace & Mid(EditText, EditLineData(ldStart, line), EditLineData(ldLength, line)) & pQuote()

        bits = EditLineData(ldFlags, line)
        If (bits And ldFlagReturn) <> FALSE Then
            sTrace = sTrace & " <CRLF>"
        End If
        If (bits And ldFlagPar) <> FALSE Then
            sTrace = sTrace & " <PAR>"
        End If
        If (bits And ldFlagParCur) <> FALSE Then
            sTrace = sTrace & " <CUR>"
        End If
        If (bits And ldFlagParLimit) <> FALSE Then
            sTrace = sTrace & " <LIM>"
        End If
        If (bits And ldFlagEOF) <> FALSE Then
            sTrace = sTrace & " <EOF>"
        End If
        Bug(sTrace)
    End Sub

    ''' <summary>
    ''' The timer is off while a tick runs, so a slow filter or redraw cannot start another
    ''' tick. It is switched back on only when the form is not closing.
    ''' </summary>
    Private Sub tmrPreview_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrPreview.Tick
        tmrPreview.Enabled = False

        RWChecker()

        'EditText filter
        MayApplyFilter()

        'Update Demo Title
        If RwCpReturn = -1 Then
            UpdateTiming()
        End If

        If ParseMode = pmRefresh Then
            If Not ParseValid Then
                Bugp(BUG_PAINT, "tmrPreviewTimer -> RedrawEditText")
                RedrawEditText()
                Bugp(BUG_PAINT, "tmrPreviewTimer <- RedrawEditText")
            End If
            ctlEdit1.MaintainCaret()
        End If

        'expired Demo handling: close and exit first before restart
        If (RwCpReturn < 0) And (FilterXT > 0) And (FilterXA = 0) Then
            Dim prompt As String
            prompt = "AgendaPrep™ DEMO will close now." _
                & vbCrLf & vbCrLf & "To purchase an Activation" _
                & vbCrLf & "email JALTELIN at support@jaltelin.tv"
            MsgBox(prompt)
            Me.Close()
        ElseIf (RwCpReturn < 0) And (FilterXT = 1) And (FilterXA = 1) Then
            Me.Close()
        Else
            'restart Timer if Program is to be kept alive
            tmrPreview.Enabled = True
        End If
    End Sub

    Sub UpdateTiming()
        Dim ElapsedTime, PressedTime As Integer
        Dim mins, secs As Integer
        Dim sRemaining As String

        ' Remaining time is shown as mm:ss, e.g. a value of 125 shows 02:05; any other case
        ' shows the expired caption.
        ElapsedTime = (FilterTF - 1912)
        PressedTime = (FilterTN + 9489)
        If (ElapsedTime = PressedTime) And (ElapsedTime > 0) Then
            mins = ElapsedTime \ 60
            secs = PressedTime Mod 60
            sRemaining = VB.Format(mins, "00") & ":" & VB.Format(secs, "00")
            ' FilterDT holds the last time shown, so the caption is only rewritten when that
            ' time changes.
            If (FilterDT <> sRemaining) Then
                With Me
                    .Text = "AgendaPrep™ - JALTELIN ** DEMO MODE: No Save, Export limited to one PNG file, " + sRemaining + " remaining **"
                End With
                FilterDT = sRemaining
            End If
        Else
            With Me
                .Text = "AgendaPrep™ - JALTELIN ** DEMO PERIOD EXPIRED **"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Counts timer ticks and runs the filter once the count reaches FilterIdleMsec \ 100, e.g.
    ''' 1500 gives 15 ticks. A value under 100 gives 0, so every tick qualifies. The count
    ''' restarts after each check whether or not the filter ran.
    ''' </summary>
    Private Sub MayApplyFilter()
        'EditText filter and CursorToCaret functions
        If (FilterAuto <> 0) And (FilterIdleMsec <> 0) Then
            ' Keeps the counter bounded.
            If iFilterIdleCount > 200000 Then
                iFilterIdleCount = 0
            End If
            iFilterIdleCount = iFilterIdleCount + 1
            If iFilterIdleCount >= FilterIdleMsec \ 100 Then
                ' Filters only unfiltered, changed, non-empty text with no selection.
                If (EditFileUnfiltered And EditFileDirty And EditTextLength > 0) And SelectLength = 0 Then
                    DoApplyFilter()
                End If
                iFilterIdleCount = FALSE
            End If
        End If
    End Sub

    Public Sub MayRefilterOnCtrlChange(Optional ByVal bEditFocus As Boolean = True)
        ' BypassChanged makes any call that arrives while one is still running return at once,
        ' and is cleared afterwards.
        If BypassChanged = 0 Then
            BypassChanged = 1
            If FilterAuto Then
                FilterText(EditText, True)
                If bEditFocus Then
                    ctlEdit1.Focus()
                End If
                ParseValid = False
            End If
            BypassChanged = 0
        End If
    End Sub

    Private Sub chkFilterAuto_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFilterAuto.CheckStateChanged
        Bug("chkFilterAuto_Click()")
        ' Only stores the setting; unlike the other boxes it does not refilter.
        FilterAuto = chkFilterAuto.CheckState
    End Sub

    Private Sub chkFilterReturns_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFilterReturns.CheckStateChanged
        Bug("chkFilterReturns_Click()")

        FilterReturns = chkFilterReturns.CheckState
        MayRefilterOnCtrlChange()
    End Sub

    Private Sub chkFilterSpaces_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFilterSpaces.CheckStateChanged
        Bug("chkFilterSpaces_Click()")

        FilterSpaces = chkFilterSpaces.CheckState
        MayRefilterOnCtrlChange()
    End Sub

    Private Sub chkFilterHangingItems_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFilterHangingItems.CheckStateChanged
        Bug("chkFilterHangingItems_Click()")

        FilterHangingItems = chkFilterHangingItems.CheckState
        MayRefilterOnCtrlChange()
    End Sub
    Private Sub chkFilterItems_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFilterItems.CheckStateChanged
        Bug("chkFilterItems_Click()")

        FilterItems = chkFilterItems.CheckState
        ShowHideHangingItems()
        MayRefilterOnCtrlChange()
    End Sub

    Private Sub ShowHideHangingItems()
        chkFilterHangingItems.Visible = (FilterItems <> FALSE)
        MayRefilterOnCtrlChange()
    End Sub

    Private Sub txtTitleCharPerLine_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTitleCharPerLine.TextChanged
        Bug("txtTitleCharPerLine_Change()")
        MayRefilterOnCtrlChange(False)
        ParseValid = False
    End Sub

    Private Sub txtTitleMaxLines_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTitleMaxLines.TextChanged
        Bug("txtTitleMaxLines_Change()")
        MayRefilterOnCtrlChange(False)
        ParseValid = False
    End Sub
    ''' <summary>
    ''' The order of rolButtons must match the Case numbers in rolButtonsDoClick and the indices
    ''' used by SetPreviousNextEnables. ButtonData row bdFlags holds flags, row bdState the view
    ''' state derived from them, and row bdSize the button behaviour.
    ''' </summary>
    Public Sub SetupButtonArray()
        'RolButton array is populated by forms load, with the associated RolloverControl pointers
        rolButtons(bnNew) = rolNew
        rolButtons(bnOpen) = rolOpen
        rolButtons(bnSave) = rolSave
        rolButtons(bnSaveAs) = rolSaveAs
        rolButtons(bnPreviewExport) = rolExport
        rolButtons(bnApply) = rolApply
        rolButtons(bnLeft) = rolLeft
        rolButtons(bnCenter) = rolCenter
        rolButtons(bnIndent) = rolRight
        rolButtons(bnChangeFont) = rolReset
        rolButtons(bnPrevious) = rolPrev
        rolButtons(bnNext) = rolNext

        Dim i As Integer
        For i = 0 To ButtonCount - 1
            rolButtons(i).Index = i
            If (i = bnApply) Then
                'Apply on startup (default)
                ButtonData(bdFlags, i) = bfNoDisable
            Else
                ButtonData(bdFlags, i) = bfOff
            End If
            ' Apply's bfNoDisable is not one of the bits ButtonFlagsToState tests, so its state is
            ' bsOff.
            ButtonData(bdState, i) = ButtonFlagsToState(ButtonData(bdFlags, i))
            If (i = bnLeft Or i = bnCenter Or i = bnIndent) Then
                ButtonData(bdSize, i) = bsSmall 'Alignments
            ElseIf (i = bnLeft Or i = bnPreviewExport Or i = bnPrevious Or i = bnNext) Then
                ButtonData(bdSize, i) = bsLarge 'Export and Nav buttons
            Else
                ButtonData(bdSize, i) = bsMedium 'Other buttons are trigger (Down, Up)
            End If
        Next i
    End Sub

    Public Sub SetButtonOver(ByVal Index As Integer, ByVal newFlag As Boolean)
        'Visual feedback from rollovercontrol
    End Sub
    Public Sub SetButtonDown(ByVal Index As Integer, ByVal newFlag As Boolean)
        'Visual feedback from rollovercontrol
    End Sub
    Public Sub SetButtonEnabled(ByVal Index As Integer, ByVal newFlag As Boolean)
        rolButtons(Index).Disabled = Not newFlag
    End Sub
    Public Sub SetButtonOn(ByVal Index As Integer, ByVal newFlag As Boolean)
        rolButtons(Index).Value = VB.IIf(newFlag, 1, 0)
    End Sub
    ''' <summary>
    ''' bfDisabled, bfDown and bfOver give bsDisabled, bsDown and bsOver in that priority, or bsOff
    ''' if none is set; bfOn adds bsOn. E.g. flags 10 (8 + 2) give 6.
    ''' </summary>
    Function ButtonFlagsToState(ByRef flags As Integer) As Integer
        'state = View state
        Dim state As Integer
        If (flags And bfDisabled) <> FALSE Then
            state = bsDisabled
        ElseIf (flags And bfDown) <> FALSE Then
            state = bsDown
        ElseIf (flags And bfOver) <> FALSE Then
            state = bsOver
        Else
            state = bsOff
        End If
        If (flags And bfOn) <> FALSE Then
            state = state + bsOn
        End If
        ButtonFlagsToState = state
    End Function

    ''' <summary>
    ''' rolReset is not in this list; its click goes to rolReset_Click.
    ''' </summary>
    Private Sub rolButtons_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rolNew.Click, rolOpen.Click, rolSave.Click, rolSaveAs.Click, rolExport.Click, rolApply.Click, rolLeft.Click, rolCenter.Click, rolRight.Click, rolPrev.Click, rolNext.Click
        Dim Index As Short = CType(eventSender, RolloverControl).Index

        ResetFilterIdle()
        rolButtonsDoClick(Index)
        ResetFilterIdle()
    End Sub
    Private Sub rolButtonsDoClick(ByRef Index As Short)
        'activate rolButton (may be placed in a different execution context
        Select Case Index
            Case bnNew 'New
                btnNew_Click()
            Case bnOpen 'Open
                btnOpen_Click()
            Case bnSave 'Save
                btnSave_Click()
            Case bnSaveAs 'Save as
                btnSaveAs_Click()
            Case bnPreviewExport 'Export
                btnPreviewExport_Click()
            Case bnApply 'Apply
                DoApplyFilter()
            Case bnLeft 'Left
                btnLeft_Click()
            Case bnCenter 'Center
                btnCenter_Click()
            Case bnIndent 'Indent
                btnIndent_Click()
            Case bnChangeFont 'Reset
                'case handled in rolReset.click
            Case bnPrevious 'Prev
                btnPrevious_Click()
                ClickMode = cmNone
            Case bnNext 'Next
                btnNext_Click()
                ClickMode = cmNone
        End Select
    End Sub
    Private Sub rolSizeUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rolSizeUp.Click
        ' Edit font size stays within 7 to 25; Reset returns it to 10.
        If EditFontSize < MaxEditFontSize Then
            EditFontSize = EditFontSize + 1
            SetEditFont()
        End If
        ResetFilterIdle()
    End Sub

    Private Sub rolSizeDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rolSizeDown.Click
        If EditFontSize > MinEditFontSize Then
            EditFontSize = EditFontSize - 1
            SetEditFont()
        End If
        ResetFilterIdle()
    End Sub

    Private Sub rolReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rolReset.Click
        If EditFontSize <> DefaultEditFontSize Then
            EditFontSize = DefaultEditFontSize
            SetEditFont()
        End If
        ResetFilterIdle()
    End Sub

    Private Sub btnNew_Click()
        DoFileNew()
    End Sub
    Private Sub btnOpen_Click()
        DoFileOpen()
    End Sub
    Private Sub btnSave_Click()
        DoFileSave()
    End Sub

    Private Sub btnSaveAs_Click()
        DoFileSaveAs()
    End Sub

    Private Sub btnPreviewExport_Click()
        DoPreviewExport()
    End Sub

    Sub SetEditFont()
        ctlEdit1.SetFont()

        If EditFontBold Then
            lblEditFontName.Text = EditFontName & " " & EditFontSize & " Bold "
        Else
            lblEditFontName.Text = EditFontName & " " & EditFontSize
        End If
        lblEditFontName.Refresh()
    End Sub
    Private Sub DoApplyFilter()
        FilterText(EditText, True)
        ctlEdit1.Focus()
    End Sub

    Private Sub btnLeft_Click()
        JustifySelectedText(EditText, jmLeft)
        ctlEdit1.Focus()
    End Sub

    Private Sub btnCenter_Click()
        JustifySelectedText(EditText, jmCenter)
        ctlEdit1.Focus()
    End Sub

    Private Sub btnIndent_Click()
        JustifySelectedText(EditText, jmIndent)
        ctlEdit1.Focus()
    End Sub
    Private Sub btnPrevious_Click()
        Bug("btnPrevious_Click")
        Dim iFirstLine As Integer
        iFirstLine = GetPreviousParagraph(SelectStart)
        If iFirstLine <> -1 Then
            ctlEdit1.SetInsertionPoint(EditLineData(ldStart, iFirstLine), -1, -1)
            SetPreviousNextEnables()
        End If
        ctlEdit1.Focus()
    End Sub
    Private Sub btnNext_Click()
        Bug("btnNext_Click")
        Dim iFirstLine, iLastLine, iSpanLines As Integer
        iFirstLine = GetNextParagraph(SelectStart)
        If iFirstLine <> -1 Then
            iLastLine = iFirstLine
            iSpanLines = CurrentParagraphBotLine - CurrentParagraphTopLine + 1
            If iSpanLines > EditVisLines Then
                iSpanLines = EditVisLines
            End If
            iLastLine = CurrentParagraphTopLine + iSpanLines
            ctlEdit1.SetInsertionPoint(EditLineData(ldStart, iFirstLine), 1, iLastLine) 'BOL-Para
            SetPreviousNextEnables()
        End If
        ctlEdit1.Focus()
    End Sub

    Public Sub SetPreviousNextEnables()
        Dim iLine As Integer
        iLine = GetPreviousParagraph(SelectStart)
        SetButtonEnabled(bnPrevious, (iLine <> -1))
        iLine = GetNextParagraph(SelectStart)
        SetButtonEnabled(bnNext, (iLine <> -1))
    End Sub

    Function GetPreviousParagraph(ByRef posn As Integer)
        Dim retval
        retval = -1 'error return
        Const retcode = -1

        'paragraphs include normal CRLF linebreaks
        'must stop at paralimit (CUR (reverse||fast-forward))

        Dim lineCursor As Integer
        Dim lineA As Integer 'beg of prev para
        Dim lineB As Integer 'end of prev para
        Dim lineC As Integer 'paralimit or search limit line

        If EditTextLength = FALSE Then
            GoTo EXIT_FUNCTION
        End If

        Dim thisTop, thisLine As Integer
        ctlEdit1.GetColumnLine(SelectStart, thisTop, thisLine)
        If (thisLine = 0) Then
            GoTo EXIT_FUNCTION
        End If

        'find first line of prev paragraph
        lineA = retcode 'retcode: no LIM up from here

        lineC = retcode
        lineB = retcode

        'backup twice to get out of current paragraph
        For lineCursor = thisLine To 0 Step -1
            If (EditLineData(ldFlags, lineCursor) And ldFlagPar) = FALSE Then
                lineA = lineCursor
                Exit For
            End If
        Next lineCursor
        If lineA > 0 Then
            'backup to first line of prior paragraph
            For lineCursor = lineA To 0 Step -1
                If (EditLineData(ldFlags, lineCursor) And ldFlagPar) <> FALSE Then
                    lineB = lineCursor
                    Exit For
                End If
            Next lineCursor
        End If

        'backup to LIM or beginning of file
        lineC = lineB
        If lineB > 0 Then
            'backup to beginning of prior paragraph
            For lineCursor = lineB To 0 Step -1
                If (EditLineData(ldFlags, lineCursor) And ldFlagPar) = FALSE Then
                    lineC = lineCursor + 1 'prev line full with limit cut
                    Exit For
                Else
                    lineC = lineCursor
                End If
            Next lineCursor
        End If

        'line data
        CurrentParagraphTopLine = lineC 'limit line becomes init EditCursor
        CurrentParagraphBotLine = lineB
        retval = lineC

EXIT_FUNCTION:

        GetPreviousParagraph = retval
    End Function

End Class

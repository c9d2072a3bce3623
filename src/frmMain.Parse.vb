' Saves settings, moves them between module variables and form controls, and runs one parser over
' the editor text. The parser splits the text into lines and paragraphs and records each line's
' start, length and flags in EditLineData. ParseAll is the shared driver: it reads the control
' values, resets the line table, primes NextChar and calls ParseParagraph until a line carries
' ldFlagEOF. ParseParagraph calls ParseLine for each line, and ParseMode decides what happens to
' each line: it is appended to OutputText (filter, justify), collected into lsParagraphs (export),
' or only recorded (refresh). FilterText and JustifySelectedText write OutputText back into
' ctlEdit1 and then call RedrawEditText, which parses the new text again in refresh mode.
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each value goes to the Visual Basic program-settings store under the application title and
	''' the "Settings" section, and the current program version is stored with them.
	''' </summary>
	Public Sub SaveSettings()
		If (BugSwitch) Then modBug.Bug("frmMain.SaveSettings")

		SaveBugSettings(My.Application.Info.Title)

		If (BugSwitch) Then modBug.Bug("SaveSettings: FilterAuto " & FilterAuto & " FilterReturns " & FilterReturns & " FilterSpaces " & FilterSpaces & " FilterHangingItems " & FilterHangingItems & " FilterItems " & FilterItems)

		SaveSetting(My.Application.Info.Title, "Settings", "ResourcePath", ResourcePath)
		SaveSetting(My.Application.Info.Title, "Settings", "SettingsPath", SettingsPath)

		SaveSetting(My.Application.Info.Title, "Settings", "version", GetCurrentVersion())
		SaveSetting(My.Application.Info.Title, "Settings", "MainPanelLeft", MainPanelLeft)
		SaveSetting(My.Application.Info.Title, "Settings", "MainPanelTop", MainPanelTop)
		SaveSetting(My.Application.Info.Title, "Settings", "MainPanelWidth", MainPanelWidth)
		SaveSetting(My.Application.Info.Title, "Settings", "MainPanelHeight", MainPanelHeight)
		SaveSetting(My.Application.Info.Title, "Settings", "EditLastFilename", EditLastFilename)
		SaveSetting(My.Application.Info.Title, "Settings", "EditFontName", EditFontName)
		SaveSetting(My.Application.Info.Title, "Settings", "EditFontSize", EditFontSize)
		SaveSetting(My.Application.Info.Title, "Settings", "EditFontBold", EditFontBold)


		SaveSetting(My.Application.Info.Title, "Settings", "FilterAuto", FilterAuto)
		SaveSetting(My.Application.Info.Title, "Settings", "FilterPrompt", FilterPrompt)
		SaveSetting(My.Application.Info.Title, "Settings", "FilterReturns", FilterReturns)
		SaveSetting(My.Application.Info.Title, "Settings", "FilterSpaces", FilterSpaces)
		SaveSetting(My.Application.Info.Title, "Settings", "FilterHangingItems", FilterHangingItems)
		SaveSetting(My.Application.Info.Title, "Settings", "FilterItems", FilterItems)
		SaveSetting(My.Application.Info.Title, "Settings", "FilterIdleMsec", FilterIdleMsec)

		SaveSetting(My.Application.Info.Title, "Settings", "TitleMaxLines", TitleMaxLines)
		SaveSetting(My.Application.Info.Title, "Settings", "TitleCharPerLine", TitleCharPerLine)

		SaveSetting(My.Application.Info.Title, "Settings", "LastUserName", LastUserName)
		SaveSetting(My.Application.Info.Title, "Settings", "LastUserSerial", LastUserSerial)
		SaveTSSettings()
	End Sub
	
	
	''' <summary>
	''' Copies the module values into the controls, the reverse of GetCtrlValues. The filter values
	''' are assigned straight to CheckState, so they hold CheckState numbers.
	''' </summary>
	Public Sub SetCtrlValues()
		If (BugSwitch) Then modBug.Bug("frmMain.SetCtrlValues")
		txtTitleMaxLines.Text = TitleMaxLines
		txtTitleCharPerLine.Text = TitleCharPerLine

		chkFilterAuto.CheckState = FilterAuto
		chkFilterReturns.CheckState = FilterReturns
		chkFilterSpaces.CheckState = FilterSpaces
		chkFilterHangingItems.CheckState = FilterHangingItems
		chkFilterItems.CheckState = FilterItems

		If (BugSwitch) Then modBug.Bug("SetCtrlValues: FilterAuto " & FilterAuto & " FilterReturns " & FilterReturns & " FilterSpaces " & FilterSpaces & " FilterHangingItems " & FilterHangingItems & " FilterItems " & FilterItems)
	End Sub
	
	
	Public Sub GetCtrlValues()
		Dim iCharPerLine As Integer

		If (BugSwitch) Then modBug.Bug("frmMain.GetCtrlValues")
		' Empty, non-numeric, non-positive or too large entries leave the previous value in place.
		If (txtTitleMaxLines.Text <> "" And IsInteger(txtTitleMaxLines.Text) = True) Then
			If (CInt(txtTitleMaxLines.Text) > 0) Then TitleMaxLines = CInt(txtTitleMaxLines.Text)
		End If

		' Characters per line must also lie between MinTitleCharPerLine and MaxTitleCharPerLine
		' inclusive, or the old value stays.
		If (txtTitleCharPerLine.Text <> "" And IsInteger(txtTitleCharPerLine.Text) = True) Then
			If (CInt(txtTitleCharPerLine.Text) > 0) Then
				iCharPerLine = CInt(txtTitleCharPerLine.Text)
				If (iCharPerLine >= MinTitleCharPerLine And iCharPerLine <= MaxTitleCharPerLine) Then
					TitleCharPerLine = iCharPerLine
				End If
			End If
		End If
		' The filter flags are stored as CheckState numbers and are later combined with And as bit
		' masks, so a checked box gives 1.
		FilterAuto = chkFilterAuto.CheckState
		FilterReturns = chkFilterReturns.CheckState
		FilterSpaces = chkFilterSpaces.CheckState
		FilterHangingItems = chkFilterHangingItems.CheckState
		FilterItems = chkFilterItems.CheckState

		If (BugSwitch) Then modBug.Bug("GetCtrlValues: FilterAuto " & FilterAuto & " FilterReturns " & FilterReturns & " FilterSpaces " & FilterSpaces & " FilterHangingItems " & FilterHangingItems & " FilterItems " & FilterItems)
	End Sub
	
	Private Sub ClearEditText()
		' Puts the cursor at position 1 with zero selection length, the same argument order used
		' in FilterText and JustifySelectedText.
		ctlEdit1.SetEditText("", 1, 0)
	End Sub
	
	''' <summary>
	''' Resets every field from ldAlign to ldFlags on every allocated row to ltNone. ParseAll calls
	''' this before each parse so flags from an earlier parse cannot survive.
	''' </summary>
	Public Sub ClearEditLines()
		Dim l1 As Integer
		Dim li As Integer
		
		For l1 = 0 To EditDimLines - 1
			For li = ldAlign To ldFlags
				EditLineData(li, l1) = ltNone
			Next li
		Next l1
		EditLineCount = 0
	End Sub
	
	''' <summary>
	''' Parses EditText again in refresh mode, updates the selection's column and line, repaints,
	''' and refreshes the export form when it exists. It ends by restoring the default and I-beam
	''' cursors that callers set to wait.
	''' </summary>
	Public Sub RedrawEditText()
		Bug("> RedrawEditText -> PreviewParagraph")

		ParseEditText(EditText)

		ctlEdit1.GetSelectColumnLine()

		Bug("- RedrawEditText -> ctlEdit1.Repaint")

		ctlEdit1.Refresh()

		Bug("< RedrawEditText <- ctlEdit1.Repaint")

		If (bExportLoaded And (fExport IsNot Nothing)) Then
			fExport.RedrawVideoPreview()
			fExport.DoUseInputNameChanged()
		End If

		Cursor = System.Windows.Forms.Cursors.Default
		ctlEdit1.SetMousePointer(System.Windows.Forms.Cursors.IBeam)
	End Sub
	
	Public Sub ParseEditText(ByRef txt As String)
		ParseAll(txt, pmRefresh)
		' The scroll setup comes after the parse because the parse can change the line count.
		ctlEdit1.SetupScroll()
		ParseValid = True
	End Sub
	
	''' <summary>
	''' Runs the filter parse, which builds OutputText line by line. The result replaces the editor
	''' text as one undoable step, and the text is then parsed again for display.
	''' </summary>
	Private Sub FilterText(ByRef txt As String, Optional ByVal bKeepCursor As Boolean = True)
		Dim iCursorPosition As Integer

		Cursor = System.Windows.Forms.Cursors.WaitCursor
		ctlEdit1.SetMousePointer(System.Windows.Forms.Cursors.WaitCursor)
		' The undo point is recorded before the editor text is replaced.
		ctlEdit1.SetUndo(unFilter)

		iCursorPosition = SelectStart

		' OutputText must start empty because ParseParagraph only appends to it.
		OutputText = ""
		ParseAll(txt, pmFilter)
		' The filtered text can be shorter than the original, so the cursor is clamped to its end,
		' after its last character.
		If (iCursorPosition > OutputText.Length + 1) Then
			iCursorPosition = OutputText.Length + 1
		End If
		If bKeepCursor Then
			ctlEdit1.SetEditText(OutputText, iCursorPosition, 0)
		Else
			ctlEdit1.SetEditText(OutputText, 1, 0)
		End If

		ParseValid = False
		RedrawEditText()
		EditFileDirty = True
		' Marks the file as changed and filtered; JustifySelectedText sets EditFileUnfiltered the
		' other way.
		EditFileUnfiltered = False
		UpdateFilename()
		ParseValid = True
		ResetFilterIdle()

		Cursor = System.Windows.Forms.Cursors.Default
		ctlEdit1.SetMousePointer(System.Windows.Forms.Cursors.IBeam)
	End Sub

	''' <summary>
	''' lsParagraphs is replaced on each call. In export mode ParseParagraph appends one joined
	''' string per paragraph, and only lines within TitleMaxLines are kept.
	''' </summary>
	Public Sub ExportText(ByVal txt As String)
		lsParagraphs = New List(Of String)
		ParseAll(txt, pmExport)
		ParseValid = True
	End Sub

	''' <summary>
	''' Needs a nonempty selection. The selection's start and end offsets become line numbers, and
	''' the justify parse changes only the lines in that inclusive range.
	''' </summary>
	Private Sub JustifySelectedText(ByRef txt As String, ByRef jm As Integer)
		Dim llColumn As Integer
		Dim llLine As Integer

		If SelectLength = 0 Then
			MsgBox("Please select the text to justify.")
			Exit Sub
		End If

		Cursor = Cursors.WaitCursor
		ctlEdit1.SetMousePointer(Cursors.WaitCursor)
		If jm = jmLeft Then
			ctlEdit1.SetUndo(unJustifyLeft)
		ElseIf jm = jmCenter Then
			ctlEdit1.SetUndo(unJustifyCenter)
		ElseIf jm = jmIndent Then
			ctlEdit1.SetUndo(unJustifyIndent)
		End If
		' Only the line number is kept; the column out-parameter is ignored.
		ctlEdit1.GetColumnLine(SelectStart, llColumn, llLine)
		JustifyFirstLine = llLine
		ctlEdit1.GetColumnLine(SelectStart + SelectLength, llColumn, llLine)
		JustifyLastLine = llLine
		OutputText = ""
		JustifyMode = jm
		ParseAll(txt, pmJustify)
		' The cursor returns to the old selection start with nothing selected.
		ctlEdit1.SetEditText(OutputText, SelectStart, 0)
		ParseValid = False
		RedrawEditText()
		EditFileDirty = True
		EditFileUnfiltered = True
		UpdateFilename()
		ParseValid = True
		ResetFilterIdle()
		Cursor = System.Windows.Forms.Cursors.Default
		ctlEdit1.SetMousePointer(System.Windows.Forms.Cursors.IBeam)
	End Sub
	
	Private Sub ParseAll(ByVal txtStr As String, ByRef pMode As Integer)
		GetCtrlValues()
		ClearEditLines()

		' Resets the scan state shared with ParseLine and the character readers before any
		' character is read.
		EditText = txtStr
		EditTextLength = Len(EditText)
		TextOffset = 1
		CharCount = 0
		LineCount = 0
		ParseMode = pMode
		ExportAParagraphSep = False

		CRStart = CharCount
		CREnd = CharCount
		If (BugSwitch And False) Then
			TraceEditText("> ParseAll")
		End If

		ParagraphCount = 0
		' NextChar is the one-character look-ahead used by every parse step, and an empty string
		' means the end of the text.
		NextChar = pChar()
		' Each ParseParagraph call records at least one line, so LineCount - 1 is a valid row when
		' the loop test runs.
		Do 
			ParseParagraph()

			' A call that found only a blank line adds no paragraph and leaves the paragraph count
			' and cursor flags unchanged.
			If (ParagraphLineCount > 0) Then
				' ldFlagParCur marks every line of the paragraph that holds the cursor and is cleared on
				' all other paragraphs. The last paragraph holds it up to the end of the text.
				If (SelectStart >= ParagraphStart And (SelectStart < ParagraphEnd Or NextChar = "")) Then
					For i As Integer = ParagraphFirstLine To ParagraphLastLine
						EditLineData(ldFlags, i) = EditLineData(ldFlags, i) Or ldFlagParCur
					Next
					CurrentParagraphNumber = ParagraphCount
				Else
					For i As Integer = ParagraphFirstLine To ParagraphLastLine
						EditLineData(ldFlags, i) = EditLineData(ldFlags, i) And Not ldFlagParCur
					Next
				End If
				ParagraphCount = ParagraphCount + 1
			End If
		Loop Until ((EditLineData(ldFlags, LineCount - 1) And ldFlagEOF) <> 0)
		' The first line is expected to start at offset 1; otherwise only a warning is logged.
		If (EditLineData(ldStart, 0) <> 1) Then
			Bug("***** WARNING ***** ParseAll Exit Error 1: ********** EditLineData(ldStart, 0) " & EditLineData(ldStart, 0))
		End If
		' EditLineCount is set only after the whole parse has finished.
		EditLineCount = LineCount
		SetPreviousNextEnables()
		If (EditLineData(ldStart, 0) <> 1) Then
			Bug("***** WARNING ***** ParseAll Exit Error 2: ********** EditLineData(ldStart, 0) " & EditLineData(ldStart, 0))
		End If
		If (BugSwitch And False) Then
			TraceEditText("< ParseAll")
		End If
	End Sub

	''' <summary>
	''' Reads lines until a blank line or the end of the text. A blank line is recorded in this call
	''' and ends the paragraph. For example, "A", "B", blank, "C" takes two calls: one records A, B
	''' and the blank line, the other records C with ldFlagEOF.
	''' </summary>
	Private Sub ParseParagraph()
		Dim IsTitleLine, EndOfLine, EndOfPara As Boolean
		Dim sLine As String
		Dim lsLines As List(Of String) = New List(Of String)()

		ParagraphStart = CharCount
		ParagraphEnd = CharCount
		ParagraphLineCount = 0

		Do
			ParseLine()
			' The line table is grown before row LineCount is written.
			MayReDimEditLines(LineCount)
			EditLineData(ldStart, LineCount) = LineStart
			' LineEnd is set before any return is consumed, so the length does not include the
			' return.
			EditLineData(ldLength, LineCount) = LineEnd - LineStart

			IsTitleLine = False
			EndOfLine = False
			EndOfPara = False

			If (LineStart <> LineEnd) Then
				' A line past TitleMaxLines also gets ldFlagParLimit.
				If (ParagraphLineCount + 1 > TitleMaxLines) Then
					EditLineData(ldFlags, LineCount) = ldFlagPar Or ldFlagParLimit
				Else
					EditLineData(ldFlags, LineCount) = ldFlagPar
				End If
				ParagraphLineCount = ParagraphLineCount + 1
				If (ParagraphLineCount = 1) Then
					ParagraphFirstLine = LineCount
				End If
				ParagraphLastLine = LineCount
				IsTitleLine = True
			Else
				EditLineData(ldFlags, LineCount) = ltNone
			End If
			' If CharCount has moved past LineEnd, ParseLine consumed a return, so the line gets
			' ldFlagReturn and a line ending in the output.
			If (CharCount <> LineEnd) Then
				EditLineData(ldFlags, LineCount) = EditLineData(ldFlags, LineCount) Or ldFlagReturn
				EndOfLine = True
			End If
			' Only a line not ended by a return can carry EOF. Text that ends in a return
			' therefore gets one more empty last line with the EOF flag.
			If (EndOfLine = False And NextChar = "") Then
				EditLineData(ldFlags, LineCount) = EditLineData(ldFlags, LineCount) Or ldFlagEOF
				EndOfPara = True
			End If

			If (IsTitleLine) Then
				sLine = Mid(EditText, LineStart, LineEnd - LineStart)
			Else
				sLine = ""
			End If

			Dim EOL As String
			If (EndOfLine) Then
				EOL = pCRLF()
			Else
				EOL = ""
			End If

			Dim sOutput As String = sLine & EOL

			Select Case ParseMode
				Case pmFilter

					Dim iLen As Integer

					iLen = EditLineData(ldLength, LineCount)
					' The Boolean tests turn into -1 when combined with the Integer flags, so with
					' both filter boxes checked, 1 And 1 And -1 And -1 And -1 gives 1 and the line
					' is indented.
					If ((FilterItems And FilterHangingItems And (iLen > 0) And (HangingIndent > 0) And (LineCount > ItemFirstLine)) <> 0) Then
						sOutput = RepeatCharString(" ", HangingIndent) & sOutput
					End If

					OutputText = OutputText & sOutput

				Case pmJustify
					If (LineCount >= JustifyFirstLine And LineCount <= JustifyLastLine) Then
						Select Case JustifyMode
							Case jmLeft
								OutputText = OutputText & sOutput
							Case jmCenter
								Dim LineLength As Integer = EditLineData(ldLength, LineCount)
								' For example, with TitleCharPerLine 40 and a line length of 11,
								' CInt(14.5) rounds to even and gives 14 leading spaces. Lines of
								' length 39 or more, and empty lines, are left as they are.
								If (LineLength > 0 And LineLength < TitleCharPerLine - 1) Then
									OutputText = OutputText & RepeatCharString(" ", CInt((TitleCharPerLine - LineLength) / 2)) & sOutput
								Else
									OutputText = OutputText & sOutput
								End If
							Case jmIndent
								Dim LineLength As Integer = EditLineData(ldLength, LineCount)
								If (LineLength > 0) Then
									' Only nonempty lines get IndentColumn spaces in front.
									OutputText = OutputText & RepeatCharString(" ", IndentColumn) & sOutput
								Else
									OutputText = OutputText & sOutput
								End If
						End Select
					Else
						' Lines outside the selected range are copied unchanged, so the whole text
						' is rebuilt.
						OutputText = OutputText & sOutput
					End If

				Case pmExport

					' Lines past TitleMaxLines are dropped from the export. The collected lines
					' are emitted when a blank line follows a title line, or at the end of the text.
					If (IsTitleLine) Then
						If (ParagraphLineCount <= TitleMaxLines) Then
							lsLines.Add(sLine)
						End If
						ExportAParagraphSep = True 'next blank line ends paragraph (in case title precedes list)
					ElseIf (ExportAParagraphSep) Then
						If (lsLines.Count > 0) Then
							lsParagraphs.Add(LinesToString(lsLines))
							lsLines = New List(Of String)
						End If
						ExportAParagraphSep = False
					End If
			End Select

			LineCount = LineCount + 1

		Loop Until EndOfPara Or Not IsTitleLine
		' lsLines belongs to this call and is filled only in export mode, so in every other mode
		' nothing is added to lsParagraphs here.
		If (lsLines.Count > 0) Then lsParagraphs.Add(LinesToString(lsLines))

		' HangingIndent is cleared so it cannot carry over to the next paragraph's lines.
		HangingIndent = 0

		' ParagraphEnd includes the ending blank line, and ParseAll uses it to test whether the
		' cursor lies in this paragraph.
		ParagraphEnd = CharCount
	End Sub

	''' <summary>
	''' Scans characters from NextChar and sorts each one as whitespace, printable or return, moving
	''' LineEnd as it goes. The line ends at the end of the text, at a return that ParseCR reports
	''' as ending the line, or when MayBreakWideLine breaks it.
	''' </summary>
	Private Sub ParseLine()
		LineStart = CharCount
		LineEnd = CharCount
		WordCount = 0
		WordStart = CharCount
		WordEnd = CharCount

		WSStart = CharCount
		WSEnd = CharCount

		Do While (1)
			If NextChar = "" Then
				LineEnd = CharCount
				Exit Do
			ElseIf (IsWS(NextChar)) Then
				LineEnd = CharCount
				WSStart = CharCount
				WSEnd = CharCount
				ParseWS()
				WSEnd = CharCount
			ElseIf (IsPR(NextChar)) Then
				Dim fMayBreak As Boolean = False
				' Parsed as (FilterItems And (ParseMode = pmFilter)) AndAlso MayBreakItemLine(),
				' so MayBreakItemLine is only called when the first part is nonzero.
				If FilterItems And ParseMode = pmFilter AndAlso MayBreakItemLine() Then
					fMayBreak = True
				End If

				'fMayBreak is false unless itemization needs to start a new line
				'and the item is past the 1st column
				'and the current (previous) chars are not space(s) (WS)

				If Not fMayBreak Then
					WordStart = CharCount
					ParsePR()
					LineEnd = CharCount
					WordEnd = CharCount
					WordCount = WordCount + 1
				End If
			ElseIf (IsCR(NextChar)) Then
				LineEnd = CharCount
				' If ParseCR returns False, the scan goes on in the same line.
				If (ParseCR()) Then  'end of the line
					Exit Do
				End If
			Else
				' An unknown character is logged and skipped so the scan keeps going.
				Bug("********** ParseLine ? bad char **********" & vbCrLf & " CharCount " & CharCount & " LineEnd " & LineEnd & " NextChar " & pQuote() & NextChar & pQuote() & " asc " & Asc(NextChar))
				NextChar = pChar()
				LineEnd = CharCount
			End If

			' Checked after every token; LineEnd is set to the current position so the rest of the
			' text starts the next line.
			If (MayBreakWideLine()) Then
				LineEnd = CharCount
				Exit Do
			End If
		Loop
	End Sub
End Class

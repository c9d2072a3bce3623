' Handles the editor form's menu and button commands: new, open, save, close and exit for a text
' file, export of paragraphs to numbered PNG files, and the edit and help items. New, Close, Open
' and Exit first go through MayCloseSaveFile, which may ask about unsaved changes, run the Save As
' dialog and the filter prompt, and save; a Cancel from it stops the command. The methods share
' form-level state such as EditFilename, EditFileDirty and EditFileUnfiltered, and UpdateFilename
' is called after these change so the label and the Save and Apply buttons match them. Reading and
' writing both use file number 2 through the VB file functions, and it is closed on every path
' before they return. DoExport needs the export window held in fExport to be open, since it sets
' that window's cursor.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '================================================================
    ' EDIT Functions
    '================================================================
    Public Function GetNextParagraph( _
        ByRef posn As Integer _
        ) _
        As Object
        ' Find next "paragraph," with contiguous non-empty text lines
        Dim iRow As Integer
        Dim iCol As Integer
        Dim idxGap As Integer
        Dim idxTop, idxBottom As Integer
        Dim idx As Integer

        ' Returns the top line of the next run of lines whose ldFlagPar is set in
        ' EditLineData(ldFlags, n), or -1 if there is none. It also sets CurrentParagraphTopLine and
        ' CurrentParagraphBotLine, but the two early exits below leave them unchanged.
        GetNextParagraph = -1

        ' Empty text has no lines to search, so -1 is returned at once.
        If EditTextLength = 0 Then Exit Function

        ' GetColumnLine turns the character position posn into a column and a row, and only the
        ' row is used below.
        ctlEdit1.GetColumnLine(posn, iCol, iRow)

        ' If the caret is on the last row, no later paragraph can start, so the search stops with
        ' -1.
        If iRow = EditLineCount - 1 Then Exit Function

        ' First find a line at or after the caret row with ldFlagPar clear. This skips the run the
        ' caret is in, so the caret's own paragraph is never returned.
        idxGap = -1
        For idx = iRow To EditLineCount - 1
            If (EditLineData(ldFlags, idx) And ldFlagPar) = 0 Then
                idxGap = idx
                Exit For
            End If
        Next idx

        idxTop = -1
        ' With no gap, or a gap only on the last line, idxTop stays -1, and -1 is then stored and
        ' returned.
        If Not idxGap = -1 And idxGap < EditLineCount - 1 Then
            For idx = idxGap To EditLineCount - 1
                If Not (EditLineData(ldFlags, idx) And ldFlagPar) = 0 Then
                    idxTop = idx
                    Exit For
                End If
            Next idx
        End If

        ' The bottom is the line before the next unflagged line. A top on the last line gives a
        ' one-line paragraph. Example: six lines, caret on row 1, ldFlagPar for rows 1..5 = set,
        ' clear, set, set, clear gives a gap at 2, top 3, bottom 4, and returns 3.
        idxBottom = idxTop
        If Not idxTop = -1 And idxTop < EditLineCount - 1 Then
            For idx = idxTop To EditLineCount - 1
                If (EditLineData(ldFlags, idx) And ldFlagPar) = 0 Then
                    idxBottom = idx - 1
                    Exit For
                End If
                ' Each flagged line moves the bottom down, so a run that reaches the last line
                ' ends on that line.
                idxBottom = idx
            Next idx
        End If

        ' Both fields become -1 when no next paragraph is found, because idxBottom starts as a
        ' copy of idxTop.
        CurrentParagraphTopLine = idxTop
        CurrentParagraphBotLine = idxBottom

        GetNextParagraph = idxTop

    End Function
    '================================================================
    ' FILE New/Open/Save/Close/Exit Menu
    '================================================================
    Public Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
        DoFileNew()
    End Sub

    Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
        DoFileOpen()
    End Sub

    Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click
        DoFileSave()
    End Sub

    Public Sub mnuFileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAs.Click
        DoFileSaveAs()
    End Sub

    Public Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        ' Close reuses the New handler, so it also asks about unsaved changes and then clears the
        ' text and the file name.
        mnuFileNew_Click(mnuFileNew, New System.EventArgs())
    End Sub

    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        Dim result As MsgBoxResult
        ' Check for save needed
        GetCtrlValues()
        ' Only Cancel keeps the form open; Yes saves before closing, and No closes without saving.
        result = MayCloseSaveFile()
        If result = MsgBoxResult.Cancel Then Exit Sub
        Me.Close()
    End Sub

    Public Sub DoFileNew()
        DoNew()
    End Sub

    Public Sub DoFileOpen()
        Dim result As Integer
        ' Unsaved changes are dealt with before the dialog appears, and a Cancel there aborts the
        ' open.
        result = MayCloseSaveFile()
        If result = MsgBoxResult.Cancel Then Exit Sub
        dlgCommonDialogOpen.Title = "Open"
        ' A name of six characters or fewer counts as no file. The dialog then starts in the last
        ' opened file's folder, or in the program folder if that name is also too short. Example:
        ' an empty EditFilename with EditLastFilename "D:\Notes\x.txt" starts in D:\Notes with an
        ' empty file name.
        If Not EditFilename.Length > 6 Then
            If Not EditLastFilename.Length > 6 Then
                dlgCommonDialogOpen.InitialDirectory = System.Windows.Forms.Application.StartupPath
                dlgCommonDialogOpen.FileName = ""
            Else
                dlgCommonDialogOpen.InitialDirectory = IO.Path.GetDirectoryName(EditLastFilename)
                dlgCommonDialogOpen.FileName = ""
            End If
        Else
            dlgCommonDialogOpen.InitialDirectory = IO.Path.GetDirectoryName(EditFilename)
            dlgCommonDialogOpen.FileName = IO.Path.GetFileName(EditFilename)
        End If
        dlgCommonDialogOpen.Filter = "Text and RWAP Files (*.txt; *.rwap)|*.txt; *.rwap"
        ' Cancel returns focus to the editor and leaves the current text as it was.
        If dlgCommonDialogOpen.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then ctlEdit1.Focus() : Exit Sub
        If VB.Len(dlgCommonDialogOpen.FileName) = 0 Then Exit Sub
        Dim sFilename As String
        sFilename = dlgCommonDialogOpen.FileName
        If sFilename = "" Then
            result = MsgBoxResult.Cancel
        Else
            ' DoOpen replaces the editor text and the file name only if the whole file is read.
            DoOpen(sFilename)
            result = MsgBoxResult.Yes
        End If
        ctlEdit1.Focus()
        ' ClickMode is reset to cmButton, as FileSaveAsDialog also does.
        ClickMode = cmButton

    End Sub

    Public Sub DoFileSave()
        Dim result As Integer
        Bugp(BUG_VVERBOSE, "> mnuFileSave_Click")
        ' A negative RWChecker result shows DemoVersionWarning and skips the save, but the log
        ' line at ExitSub still runs.
        If (RWChecker() < 0) Then
            DemoVersionWarning()
            GoTo ExitSub
        End If
        GetCtrlValues()
        result = MsgBoxResult.Yes
        ' Save writes straight to the current file only when the file is named and GetFileFormat
        ' reports RWAP. Unnamed text, or a file in any other format, goes through FileSaveAsDialog
        ' first, which offers a .rwap name.
        If (EditFilename.Length = 0) OrElse Not GetFileFormat(EditFilename) = "RWAP" Then
            result = FileSaveAsDialog()
        End If
        ' A Cancel from the dialog or from the filter prompt skips the save. The dirty flag clears
        ' only if DoSave succeeds, while UpdateFilename runs either way so that a newly chosen
        ' name is shown.
        If (result = MsgBoxResult.Yes) AndAlso MayFilterSaveFile() <> MsgBoxResult.Cancel Then
            If DoSave(EditFilename) Then EditFileDirty = False
            UpdateFilename()
        End If
        ctlEdit1.Focus()
ExitSub:
        Bugp(BUG_VVERBOSE, "< mnuFileSave_Click")
    End Sub

    Public Sub DoFileSaveAs()
        Dim result As Integer
        Bugp(BUG_VVERBOSE, "> mnuFileSaveAs_Click")
        If (RWChecker() < 0) Then
            DemoVersionWarning()
            GoTo ExitSub
        End If
        GetCtrlValues()
        ' Unlike Save, the dialog always appears, even for a named RWAP file.
        result = FileSaveAsDialog()
        If (result = MsgBoxResult.Yes) AndAlso MayFilterSaveFile() <> MsgBoxResult.Cancel Then
            If DoSave(EditFilename) Then EditFileDirty = False
            UpdateFilename()
        End If
        ctlEdit1.Focus()
ExitSub:
        Bugp(BUG_VVERBOSE, "< mnuFileSaveAs_Click")
    End Sub

    Public Sub DoPreviewExport()
        ' Only one export window exists at a time. Its button stays disabled until ExportClosing
        ' resets the flag and the reference.
        If bExportLoaded And Not (fExport Is Nothing) Then
            fExport.Focus()
        Else
            GetCtrlValues()
            fExport = New frmExport
            fExport.SetTarget()
            MoveExportPanel()
            fExport.Show()
            bExportLoaded = True
            SetButtonEnabled(bnPreviewExport, False)
        End If
    End Sub

    Public Sub ExportClosing()
        ' Clearing fExport makes the next DoPreviewExport create a new window instead of focusing
        ' this one.
        bExportLoaded = False
        fExport = Nothing
        SetButtonEnabled(bnPreviewExport, True)
    End Sub

    Public Sub ExportToPNG(ByVal lsParagraphs As List(Of String))
        ' First, create/use export subfolder
        '   "$EditFilename Export {timestamp}"
        '   if $Project is provided, use "$Project $Timestamp"
        '   if --resolution is provided, append "480p" or "720p" or "1080p"
        ' Existing PNG files in the folder are deleted first.
        ' Create files with pattern:
        '   000.png
        ' with optional preview text to form "000 PREVIEW.png"
        Dim sExportPath, sProject As String
        Dim sFilepath As String
        Dim nCount As Integer
        Dim sPara As String
        Dim lsPara As List(Of String)
        Dim sPNGFile As String
        Dim sNewPreview As String
        Dim idxEnd As Integer

        ' construct the root Export Path and base Project Name
        sProject = ""
        ' With ExportUseInputName, the project is the edited file's name without its extension, or
        ' empty for unnamed text; otherwise ExportProject is used as given.
        If ExportUseInputName Then
            If (EditFilename.Length > 0) Then
                sProject = IO.Path.GetFileNameWithoutExtension(EditFilename)
            End If
        Else
            sProject = ExportProject
        End If

        Dim sTimestamp As String
        sTimestamp = MakeFilenameTimestamp(Date.Now)
        ' Example: folder F, project "Talk", timestamp T and resolution text R give "F\Talk T R".
        ' An empty project drops that part along with its space, giving "F\T R".
        If sProject.Length = 0 Then
            sExportPath = ExportFolder + "\" + sTimestamp + " " + ResToString(ExportResolution)
        Else
            sExportPath = ExportFolder + "\" + sProject + " " + sTimestamp + " " + ResToString(ExportResolution)
        End If
        ' The Widescreen suffix is added only at resolution 0.
        If ExportResolution = 0 Then
            If Not ExportWidescreen = 0 Then
                sExportPath = sExportPath + " " + "Widescreen"
            End If
        End If
        ' Any failure in handling the folder or writing a page is caught below, logged and shown,
        ' and the completion message is then skipped.
        Try
            If System.IO.Directory.Exists(sExportPath) Then
                ' remove all PNG files in folder
                For Each sFilepath In System.IO.Directory.GetFiles(sExportPath, "*.png")
                    System.IO.File.Delete(sFilepath)
                Next
            Else ' Create sExportPath subfolder
                System.IO.Directory.CreateDirectory(sExportPath)
            End If
            nCount = 0
            For Each sPara In lsParagraphs
                sPara = sPara.Trim
                ' Blank paragraphs are skipped before the count goes up, so files are numbered
                ' without gaps. Example: paragraphs "A", "" and "B" give 001.png and 002.png.
                If sPara.Length = 0 Then Continue For
                nCount += 1

                lsPara = StringToLines(sPara)
                ' ConstructExportPage for each paragraph in order 
                ' form the $sFilename with the --preview option as required
                sPNGFile = sExportPath + "\" + Format(nCount, "000") + ".png"
                ' if --preview add "0 Preview Text.png" syntax
                If ExportAddPreview Then
                    ' 1) trim whitespace of line
                    ' 2) capitalize
                    ' 3) replaceWithDash([^a-zA-Z0-9 ])
                    ' 4) strip to preview character length
                    ' 5) trim right whitespace
                    sNewPreview = sPara.Trim
                    sNewPreview = JustifyFilenameChars(sNewPreview)
                    ' Example: if the adjusted text is 15 characters long and
                    ' ExportAddPreviewCount is 10, its first 10 characters are kept and any
                    ' trailing space is then trimmed.
                    idxEnd = ExportAddPreviewCount
                    ' truncate to length
                    If sNewPreview.Length > idxEnd Then
                        sNewPreview = sNewPreview.Substring(0, ExportAddPreviewCount)
                    End If
                    sNewPreview = sNewPreview.Trim
                    ' build the PNG File description
                    If sNewPreview.Length > 0 Then
                        sPNGFile = sExportPath + "\" + Format(nCount, "000") + " " + sNewPreview + ".png"
                    End If
                End If
                ' ConstructExportPage takes a zero-based page index, one less than the file
                ' number. A page that is not written ends the export with its message.
                If Not ModExport.ConstructExportPage(sPNGFile, lsPara, nCount - 1) Then Throw New IO.IOException("PNG file not written: " & sPNGFile)

                ' When RWChecker turns negative, the loop stops after the page just written, and
                ' the message still reports the number of pages written so far.
                If Not (RWChecker() >= 0) Then
                    Exit For
                End If
            Next sPara
            MsgBox("Export to PNG Files is Complete: " + vbCrLf + vbCrLf & _
                   nCount & " PNG files were written to folder" + vbCrLf _
                   + pQuote() + sExportPath + """.", _
                   vbOKOnly, "Export to PNG Files")
        Catch ex As Exception
            Dim sMsg As String
            sMsg = "Export To PNG Exception: " + vbCrLf + ex.ToString()
            Bug(sMsg)
            MsgBox(sMsg)
        End Try
    End Sub

    Public Sub DoExport()
        ' An empty background path skips the check. A path that is set must exist, be an image
        ' path and pass IsImageFileValid, or the export is abandoned before any folder is made.
        If Not ExportBkgPath(ExportResolution) = "" Then
            If System.IO.File.Exists(ExportBkgPath(ExportResolution)) And IsImageFilePath(ExportBkgPath(ExportResolution)) Then
                If Not IsImageFileValid(ExportBkgPath(ExportResolution), True, "Background Image") Then
                    Exit Sub
                End If
            Else
                MsgBox("Export Background Image is missing, or not the correct format:" + vbCrLf + vbCrLf + pQuote() + ExportBkgPath(ExportResolution) + pQuote())
                Exit Sub
            End If
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' fExport is used here without a check, so the export window must be open when this runs.
        fExport.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' ExportText runs on the whole text first, and lsParagraphs is then handed to ExportToPNG.
        ExportText(EditText)
        ExportToPNG(lsParagraphs)
        ' The cursors can be reset here without a Try, because ExportToPNG catches and reports its
        ' own errors.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        fExport.Cursor = System.Windows.Forms.Cursors.Default
    End Sub




    Private Sub DoNew()
        Dim result As MsgBoxResult
        result = MayCloseSaveFile()
        If result = MsgBoxResult.Cancel Then Exit Sub
        ' The text is cleared and the undo history dropped, so undo cannot bring back the closed
        ' text.
        ctlEdit1.SetEditText("", 1, 0)
        ctlEdit1.ClearUndo()
        EditFilename = ""
        EditFileDirty = False
        ' An empty document counts as filtered, so UpdateFilename shows Apply off and enabled.
        EditFileUnfiltered = False
        UpdateFilename()
        ctlEdit1.Focus()
    End Sub

    Private Sub DoOpen( _
        ByRef sFile As String _
        )
        Dim sText As String
        Dim sLine As String
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ctlEdit1.SetMousePointer(System.Windows.Forms.Cursors.WaitCursor)
        Bug("DoFileOpen " & EditFilename)
        sText = ""
        Try
            ' The loop has no end test. LineInput throws at end of file and the empty Catch ends
            ' the read. Any other failure is reported and the text and file name stay as they
            ' were. Every line, the last included, gets a CrLf.
            FileOpen(2, sFile, OpenMode.Input)
            Do
                sLine = LineInput(2)
                sText = sText + sLine + vbCrLf
                Bugp(BUG_OPEN, "INPUT" & pQuote() & sLine & pQuote() & " Len " _
                    & Len(sLine) _
                    & " All " & Len(sText))
            Loop
        Catch ex As IO.EndOfStreamException

        Catch ex As Exception
            FileClose(2)
            MsgBox("File not read: " & sFile & vbCrLf & vbCrLf & ex.Message)
            Exit Sub
        End Try
        FileClose(2)
        ctlEdit1.SetEditText(sText, 1, 0)
        ctlEdit1.ClearUndo()
        EditFilename = sFile
        ' EditLastFilename keeps the folder for the next Open dialog, even after New clears
        ' EditFilename.
        EditLastFilename = sFile
        ' Newly read text is marked unfiltered, and with FilterAuto the filter runs at once.
        EditFileUnfiltered = True

        If FilterAuto Then DoApplyFilter()
        ' The dirty flag is cleared after filtering, so an automatic filter does not count as an
        ' unsaved change.
        EditFileDirty = False
        UpdateFilename()
    End Sub

    Private Function MayCloseSaveFile() As Object
        ' Returns: Yes/No/Cancel
        Dim result As Integer
        Bugp(BUG_VVERBOSE, "> MayCloseSaveFile")
        ' No is the default, so a negative RWChecker result lets the caller go on without any
        ' prompt or save.
        MayCloseSaveFile = MsgBoxResult.No
        If (RWChecker() < 0) Then GoTo ExitSub
        GetCtrlValues()
        result = MayCloseSaveFileDialog()
        MayCloseSaveFile = result
        If MayCloseSaveFile = MsgBoxResult.Yes Then
            ' Unnamed text needs a file name first, and cancelling that Save As turns the whole
            ' result into Cancel.
            If EditFilename = "" Then MayCloseSaveFile = FileSaveAsDialog()
            Bug("- MayCloseSaveFile after Dialog: result " & result)
            If MayCloseSaveFile = MsgBoxResult.Yes Then
                ' A Cancel at the filter prompt also cancels the caller's command. Yes is returned
                ' only after a successful save, and No means the changes are dropped.
                If MayFilterSaveFile() = MsgBoxResult.Cancel Then MayCloseSaveFile = MsgBoxResult.Cancel : GoTo ExitSub
                ' A save that fails returns Cancel, so the caller keeps the text.
                If Not DoSave(EditFilename) Then MayCloseSaveFile = MsgBoxResult.Cancel : GoTo ExitSub
                EditFileDirty = False
                UpdateFilename()
            End If
        End If
ExitSub:
        Bugp(BUG_VVERBOSE, "< MayCloseSaveFile")
    End Function

    Private Function MayCloseSaveFileDialog() As Integer
        Bugp(BUG_VVERBOSE, "> MayCloseSaveFileDialog")
        ' Exiting here, before any value is assigned, returns the Integer default 0.
        If (RWChecker() < 0) Then GoTo ExitSub
        MayCloseSaveFileDialog = MsgBoxResult.No
        If EditFileDirty Then
            Dim sMsg As String
            ' The prompt names the file only when there is one.
            If EditFilename <> "" Then sMsg = "Do you want to save the changes you made to: " & pCRLF() & EditFilename & "?" Else sMsg = "Do you want to save the changes you made?"
            Me.Focus()
            ' The reply is Yes, No or Cancel. Without unsaved changes the result is No and no box
            ' is shown.
            MayCloseSaveFileDialog = MsgBox(sMsg, _
                MsgBoxStyle.YesNoCancel + _
                MsgBoxStyle.SystemModal, _
                "Save Changes?")
        End If
ExitSub:
        Bugp(BUG_VVERBOSE, "< MayCloseSaveFile")
    End Function

    Public Sub UpdateFilename()
        Dim g As Graphics

        Dim sText As String
        Dim sLine As String
        sText = ""
        If EditFilename = "" Then
            If EditFileDirty Then
                SetButtonOn(bnSave, True)
                lblFilename.Text = "Edit Text" & " *"
            Else
                SetButtonOn(bnSave, False)
                lblFilename.Text = "Edit Text"
            End If
        Else
            sText = "Edit File" & ": "
            sLine = IO.Path.GetFileName(EditFilename)
            Dim szHead As SizeF
            ' The file name is shortened to fit the label width left after the "Edit File: "
            ' prefix, both measured in the label's font, and the Graphics is disposed right after.
            g = Me.CreateGraphics
            szHead = g.MeasureString(sText, _
                lblFilename.Font)
            sLine = TruncateString( _
                g, _
                sLine, _
                lblFilename.Font, _
                lblFilename.Width - CInt(szHead.Width) _
                , True)
            g.Dispose()
            ' A trailing " *" and the Save button on mark unsaved changes.
            If EditFileDirty Then
                SetButtonOn(bnSave, True)
                lblFilename.Text = sText & sLine & " *"
            Else
                SetButtonOn(bnSave, False)
                lblFilename.Text = "Edit File" & ": " & sLine
            End If
        End If
        ' While the text is unfiltered, the Apply button is shown on and disabled.
        If EditFileUnfiltered Then
            SetButtonOn(bnApply, True)
            SetButtonEnabled(bnApply, False)
        Else
            SetButtonOn(bnApply, False)
            SetButtonEnabled(bnApply, True)
        End If
        lblFilename.Refresh()
    End Sub


    Private Function FileSaveAsDialog() As Integer
        Dim result As MsgBoxResult
        Dim sFn As String
        Dim sEx As String
        Dim sFile As String
        Bugp(BUG_VVERBOSE, "> FileSaveAsDialog")
        sFn = IO.Path.GetFileNameWithoutExtension(EditFilename)
        sEx = GetFileFormat(EditFilename)
        ' A named file in another format is offered under the same folder and name with .rwap.
        ' EditFilename changes only when a file is chosen.
        If (sFn.Length > 0) And (sEx.Length > 0) And Not sEx = "RWAP" Then
            sFile = IO.Path.GetDirectoryName(EditFilename) + "\" + sFn + ".rwap"
            dlgCommonDialogSave.FileName = IO.Path.GetFileName(sFile)
            dlgCommonDialogSave.InitialDirectory = IO.Path.GetDirectoryName(sFile)
        Else
            ' Unnamed text, or a file already in RWAP format, starts in the program folder with a
            ' *.rwap pattern.
            dlgCommonDialogSave.FileName = "*.rwap"
            dlgCommonDialogSave.InitialDirectory = System.Windows.Forms.Application.StartupPath
        End If
        dlgCommonDialogSave.Title = "Save As..."
        dlgCommonDialogSave.DefaultExt = "rwap"
        dlgCommonDialogSave.Filter = "AgendaPrep Files (*.rwap)|*.rwap"
        ' The dialog itself asks before replacing an existing file.
        dlgCommonDialogSave.OverwritePrompt = True
        If dlgCommonDialogSave.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            sFile = ""
        Else
            sFile = dlgCommonDialogSave.FileName
        End If
        If sFile = "" Then
            result = MsgBoxResult.Cancel
        Else
            EditFilename = sFile
            result = MsgBoxResult.Yes
        End If
        FileSaveAsDialog = result
        ctlEdit1.Focus()
        ClickMode = cmButton
        Bugp(BUG_VVERBOSE, "< FileSaveAsDialog")
    End Function

    Private Function MayFilterSaveFile() As Integer
        Dim result As Integer
        ' FilterAuto always filters without asking. Otherwise FilterPrompt chooses between a
        ' Yes/No/Cancel box and no filtering. Only Yes runs DoApplyFilter, and the reply is
        ' returned so callers can stop on Cancel.
        If FilterAuto Then
            result = MsgBoxResult.Yes
        Else
            If FilterPrompt Then
                result = MsgBox( _
                "Apply Filter before Save?", _
                MsgBoxStyle.YesNoCancel, "Filter Warning:")
            Else
                result = MsgBoxResult.No
            End If
        End If
        If result = MsgBoxResult.Yes Then
            DoApplyFilter()
        End If
        MayFilterSaveFile = result
    End Function

    Private Function DoSave(ByRef sFile As String) As Boolean
        Bugp(BUG_VVERBOSE, "> DoFileSave")
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ctlEdit1.SetMousePointer(System.Windows.Forms.Cursors.WaitCursor)
        ' Any open or write error jumps to the close, is reported, and the save returns False.
        On Error GoTo ExitSub_FileSave
        FileOpen(2, sFile, OpenMode.Output)
        ' Print writes EditText as it is, so opening and saving a file again adds no line.
        Print(2, EditText)
        ' DoSave becomes True only after Print returns, so an error in the open or the write
        ' leaves it at the default False.
        DoSave = True
ExitSub_FileSave:
        If Not DoSave Then MsgBox("File not saved: " & sFile & vbCrLf & vbCrLf & Err.Description)
        ' FileClose runs on both paths, after a success and after an error.
        FileClose(2)
        On Error GoTo 0
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ctlEdit1.SetMousePointer(System.Windows.Forms.Cursors.IBeam)
        Bugp(BUG_VVERBOSE, "< DoFileSave")
    End Function

    Private Sub mnuFileSend_Click()
        Dim sMsg As String
        sMsg = "Add 'mnuFileSend_Click' code."
        MenuBox(sMsg)
    End Sub

    Public Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click
        Dim sMsg As String
        sMsg = "Add 'mnuFilePrint_Click' code."
        MenuBox(sMsg)
    End Sub

    Public Sub mnuFilePrintPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrintPreview.Click
        Dim sMsg As String
        sMsg = "Add 'mnuFilePrintPreview_Click' code."
        MenuBox(sMsg)
    End Sub

    Public Sub mnuFilePageSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePageSetup.Click
    End Sub

    Private Sub mnuFileProperties_Click()
        Dim sMsg As String
        sMsg = "Add 'mnuFileProperties_Click' code."
        MenuBox(sMsg)
    End Sub

    Private Sub mnuFileSaveAll_Click()
        Dim sMsg As String
        sMsg = "Add 'mnuFileSaveAll_Click' code."
        MenuBox(sMsg)
    End Sub

    Public Sub mnuEditUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUndo.Click
        ' The edit items only forward to ctlEdit1, which holds the text and the selection they act
        ' on.
        ctlEdit1.DoEditUndo()
    End Sub

    Public Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click
        ctlEdit1.DoEditPaste()
    End Sub

    Public Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
        ctlEdit1.DoEditCopy()
    End Sub

    Public Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click
        ctlEdit1.DoEditCut()
    End Sub

    Public Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click
        ctlEdit1.DoEditSelectAll()
    End Sub

    ''==========================
    '' RWCOMMON SUBS
    ''==========================
    Private Sub mnuHelpBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpBuy.Click
        ' Focus goes back to the editor once the help call returns.
        DoHelpBuy()
        ctlEdit1.Focus()
    End Sub

    Private Sub mnuHelpActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpActivate.Click
        DoHelpActivate(0)
        ctlEdit1.Focus()
    End Sub

    Public Sub mnuHelpContents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpContents.Click
        ShowHelp()
    End Sub

    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        ' VB6.ShowForm with style 1 shows frmAbout modally over this form.
        VB6.ShowForm(My.Forms.frmAbout, 1, Me)
        ctlEdit1.Focus()
    End Sub

    Public Sub ShowHelp()
        Dim sFile As String
        ' The help PDF must be in the program's folder under a fixed name, and Process.Start opens
        ' it with the system's default viewer.
        sFile = System.Windows.Forms.Application.StartupPath & "\AgendaPrep Help.pdf"
        If IO.File.Exists(sFile) Then
            System.Diagnostics.Process.Start(sFile)
        Else
            MsgBox("Documentation has been moved, renamed, or deleted." & sCallSupport, MsgBoxStyle.Exclamation, "ERROR - Documentation missing")

        End If
    End Sub

    Private Sub imgLogo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgLogo.Click
        ' Clicking the logo reuses the About handler.
        mnuHelpAbout_Click(mnuHelpAbout, New System.EventArgs())
    End Sub

End Class

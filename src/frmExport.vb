' Provides the export settings window: the user picks a background PNG for each output resolution,
' styles the overlay text, chooses an output folder and project name, and sees a scaled preview of
' the paragraph under the main editor's caret. SetCtrlValues loads the controls from the shared
' Export* settings. GetCtrlValues validates the controls, clamps the numeric values into fixed
' ranges and writes them back; export, closing and most change handlers go through it. The change
' handlers share the BypassChanged flag: they act only while it is 0 and set it to 1 while
' working, so control writes made during loading or inside a handler do not re-enter.
' RedrawVideoPreview builds a full-size black frame, draws the background and the slate text on
' it, then scales it into the picture box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Friend Class frmExport
    Inherits System.Windows.Forms.Form

    Public m_bOk As Boolean = True
    Public m_iMode As Integer = 0

    Public m_alEditItem As ArrayList = Nothing
    Public m_lsItemOldSlate As List(Of String) = Nothing
    Public m_sOldSlateBkgPath As String = ""
    Public m_iOldSlateTimeDate As Integer = 0

    Public m_oPreviewBlackBitmap As Bitmap
    Public m_oPreviewBlankBitmap As Bitmap

    Dim m_oVideoBkgBitmap As System.Drawing.Bitmap = Nothing
    Dim m_oPreviewBkgBitmap As System.Drawing.Bitmap = Nothing

    Dim m_sRenderedBkgPath As String = ""

    ''' <summary>
    ''' Bitmap currently shown in picVideoPreview. RedrawVideoPreview replaces it on each redraw and
    ''' disposes the previous image only after the picture box has been given the new one.
    ''' </summary>
    Public m_oPreviewBitmap As Bitmap = Nothing
    Public m_oPreviewGraphic As Bitmap = Nothing

    Dim brBlack As Brush = Brushes.Black

    ''' <summary>
    ''' Re-entry guard shared by the change handlers, which act only when it is 0. It starts at 1,
    ''' so control events raised while the form is built and filled are ignored until SetCtrlValues
    ''' or SetTarget clear it.
    ''' </summary>
    Public BypassChanged As Integer = 1
    Dim bNoEndRelative As Boolean = False

    ''' <summary>
    ''' Pending colors chosen in the dialogs. They reach ExportTextBackdropColor and ExportTextColor
    ''' only when GetCtrlValues commits, and SetCtrlValues reloads them from those settings.
    ''' </summary>
    Dim oBackdropColor As Color = StringToColor("0 0 0 0")
    Dim oSlateTextColor As Color = StringToColor("235")

    Dim m_oSlatePreviewBkgBitmap As System.Drawing.Bitmap = Nothing
    Dim m_oSlatePreviewBitmap As System.Drawing.Bitmap = Nothing

    ''' <summary>
    ''' Snapshot of the text settings, filled by GetExportOldValues when the controls are loaded;
    ''' SetExportOldValues copies it back into the shared settings. Colors are kept as strings
    ''' through ColorToString and restored with StringToColor.
    ''' </summary>
    Dim sOldBackdropColor As String
    Dim iOldBackdropOpacity As Integer
    Dim sOldExportFont As String
    Dim sOldExportFontStyle As String
    Dim fOldExportFontSize As Single
    Dim fOldExportFontSize1 As Single
    Dim sOldExportTextColor As String
    Dim iOldExportXOrigin As Integer
    Dim iOldExportYOrigin As Integer
    Dim fOldExportYSpacing As Single
    Dim iOldExportAtTop As Integer
    Dim sOldExportAlignment As String
    Dim iOldExportDropshadow As String

    ''' <summary>
    ''' The previous/next buttons get their resource path, and their enabled state is copied from
    ''' the main form, before the window is used.
    ''' </summary>
    Private Sub frmExport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        rolPrev.RwPath = ResourcePath & "\Menu\" & "L"
        rolNext.RwPath = ResourcePath & "\Menu\" & "L"
        SetPreviousNextEnables()

    End Sub

    ''' <summary>
    ''' Fills the controls from the current settings and leaves the change handlers active. The
    ''' result is always True, because m_bOk is set just before it is returned.
    ''' </summary>
    Public Function SetTarget() As Boolean
        SetCtrlValues()
        BypassChanged = 0
        m_bOk = True
        SetTarget = m_bOk
    End Function

    ''' <summary>
    ''' Closing first runs GetCtrlValues in test mode, so bad input keeps the window open with
    ''' nothing committed beyond the background path. Only after that check passes are the values
    ''' committed and the main form told that the window is closing.
    ''' </summary>
    Private Sub frmExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If GetCtrlValues(True) = False Then
            e.Cancel = True
            Me.Show()
            Exit Sub
        End If

        ' The panel position is read before the values are committed and before ExportClosing
        ' runs.
        GetExportPanelPosition()

        GetCtrlValues()

        frmMain.ExportClosing()

        frmMain.Focus()

    End Sub

    ''' <summary>
    ''' Records the current text settings into the old-value fields and logs them at the verbose
    ''' level. SetCtrlValues calls it on every load, so the snapshot holds the settings as they
    ''' stood when the window was last filled.
    ''' </summary>
    Private Sub GetExportOldValues()

        sOldBackdropColor = ColorToString(ExportTextBackdropColor)
        iOldBackdropOpacity = ExportTextBackdropOpacity

        sOldExportFont = ExportFont
        sOldExportFontStyle = ExportFontStyle
        fOldExportFontSize = ExportFontSize
        fOldExportFontSize1 = ExportFontSize1
        sOldExportTextColor = ColorToString(ExportTextColor)
        iOldExportXOrigin = ExportXOrigin
        iOldExportYOrigin = ExportYOrigin
        fOldExportYSpacing = ExportYSpacing
        iOldExportAtTop = ExportAtTop
        sOldExportAlignment = ExportAlignment
        iOldExportDropshadow = ExportDropshadow

        Bugp(BUG_VVERBOSE, "GetTabTextOldValues (DoCancel): TextBackdropColor " & ColorToString(ExportTextBackdropColor) & _
            " TextBackdropOpacity " & ExportTextBackdropOpacity & " SlateFont " & ExportFont & _
        " SlateFontStyle " & ExportFontStyle & _
        " SlateFontSize " & ExportFontSize & " SlateAlignment " & ExportAlignment & " SlateTextColor " & ColorToString(ExportTextColor) & _
        vbCrLf & _
        vbTab & " SlateAtTop " & ExportAtTop & " SlateDropshadow " & ExportDropshadow & " SlateXOrigin " & ExportXOrigin & " SlateYOrigin " & ExportYOrigin & _
        " SlateFontSize1 " & ExportFontSize1 & _
        " SlateYSpacing " & ExportYSpacing _
       )

    End Sub

    ''' <summary>
    ''' Puts the snapshot back into the shared text settings. It does not touch the controls, so
    ''' SetCtrlValues has to run afterwards for the window to show the restored values.
    ''' </summary>
    Private Sub SetExportOldValues()

        ExportTextBackdropColor = StringToColor(sOldBackdropColor)
        ExportTextBackdropOpacity = iOldBackdropOpacity


        ExportFont = sOldExportFont
        ExportFontStyle = sOldExportFontStyle
        ExportFontSize = fOldExportFontSize
        ExportFontSize1 = fOldExportFontSize1
        ExportTextColor = StringToColor(sOldExportTextColor)
        ExportXOrigin = iOldExportXOrigin
        ExportYOrigin = iOldExportYOrigin
        ExportYSpacing = fOldExportYSpacing
        ExportAtTop = iOldExportAtTop
        ExportAlignment = sOldExportAlignment
        ExportDropshadow = iOldExportDropshadow

    End Sub

    ''' <summary>
    ''' Asks for a background PNG for the current resolution, looping until IsImageFileValid accepts
    ''' the pick or the user cancels. On cancel nothing changes.
    ''' </summary>
    Private Sub btnBgndPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBgndPath.Click

        Dim DlgResp As System.Windows.Forms.DialogResult
        Dim bCancelled As Boolean
        Dim bValid As Boolean

        bCancelled = False
        bValid = False

        Do While Not bValid

            ' The dialog opens on the current background if its path is longer than 3 characters.
            ' Otherwise it opens in the folder of the last pick for this resolution if that path
            ' is longer than 6, and otherwise in the application folder.
            If ExportBkgPath(ExportResolution).Length > 3 Then
                OpenFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(ExportBkgPath(ExportResolution))
                OpenFileDialog1.FileName = ExportBkgPath(ExportResolution)
            ElseIf ExportLastBkgPath(ExportResolution).Length > 6 Then
                OpenFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(ExportLastBkgPath(ExportResolution))
                OpenFileDialog1.FileName = ""
            Else
                OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
                OpenFileDialog1.FileName = ""
            End If

            OpenFileDialog1.Title = "Select Background PNG file at " & MultiGetResSize(ExportResolution) & " resolution."

            OpenFileDialog1.Filter = "PNG Files (*.png)|*.png"
            OpenFileDialog1.FilterIndex = 0
            OpenFileDialog1.ShowReadOnly = False
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.CheckPathExists = True

            DlgResp = OpenFileDialog1.ShowDialog()
            If DlgResp = Windows.Forms.DialogResult.Cancel Then
                bCancelled = True
                Exit Do
            End If

            ' The last pick is remembered before validation, so after a rejected file the next
            ' pass of the loop opens in that file's folder.
            ExportLastBkgPath(ExportResolution) = OpenFileDialog1.FileName

            bValid = IsImageFileValid(OpenFileDialog1.FileName, True, "Background Image")

        Loop

        If bCancelled = True Then Exit Sub

        ' Reached only with a valid file. The path is stored for this resolution alone and the
        ' preview is rebuilt with it.
        ExportBkgPath(ExportResolution) = OpenFileDialog1.FileName
        txtPath.Text = ExportBkgPath(ExportResolution)

        RedrawVideoPreview()

    End Sub

    ''' <summary>
    ''' Clears the background for the current resolution only; with an empty path RedrawVideoPreview
    ''' leaves the frame plain black.
    ''' </summary>
    Private Sub btnNoImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoImage.Click

        ExportBkgPath(ExportResolution) = ""
        txtPath.Text = ExportBkgPath(ExportResolution)
        RedrawVideoPreview()

    End Sub

    ''' <summary>
    ''' The chosen color goes to the pending field and the sample label; DoTextSettingsChanged then
    ''' commits all controls and redraws.
    ''' </summary>
    Private Sub btnBackdropChooseColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackdropChooseColor.Click

        ColorDialog1.Color = oBackdropColor
        ColorDialog1.AllowFullOpen = True
        ColorDialog1.AnyColor = True
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        oBackdropColor = ColorDialog1.Color
        lblBackdropColorSample.BackColor = oBackdropColor

        DoTextSettingsChanged()

    End Sub

    Private Sub txtBackdropOpacity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBackdropOpacity.TextChanged

        DoTextSettingsChanged()

    End Sub

    ''' <summary>
    ''' Seeds the font dialog with the current face and style at EXPORT_FONT_SIZE_DEFAULT rather
    ''' than the typed size, and with the pending text color. On OK, writing txtSlateFontSize raises
    ''' its own TextChanged handler, and the final call commits the new face, style and color as
    ''' well.
    ''' </summary>
    Private Sub btnTextChooseFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextChooseFont.Click

        Dim temp_font As Font

        FontDialog1.ShowColor = True
        temp_font = New Font(txtSlateFont.Text, EXPORT_FONT_SIZE_DEFAULT, StringToFontStyle(txtSlateFontStyle.Text))
        FontDialog1.Font = temp_font

        FontDialog1.Color = oSlateTextColor


        FontDialog1.ShowColor = True

        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        txtSlateFont.Text = FontDialog1.Font.Name
        txtSlateFontStyle.Text = FontStyleToString(FontDialog1.Font.Style)
        txtSlateFontSize.Text = FontDialog1.Font.Size

        oSlateTextColor = FontDialog1.Color
        lblSlateTextColorSample.BackColor = oSlateTextColor
        DoTextSettingsChanged()
    End Sub

    Private Sub txtSlateFontSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSlateFontSize.TextChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub cboSlateAlignment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSlateAlignment.SelectedIndexChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub cboSlateAlignment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSlateAlignment.TextChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub chkSlateDropshadow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSlateDropshadow.CheckedChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub btnTextChooseColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextChooseColor.Click

        ColorDialog1.Color = oSlateTextColor
        ColorDialog1.AllowFullOpen = True
        ColorDialog1.AnyColor = True
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        oSlateTextColor = ColorDialog1.Color
        lblSlateTextColorSample.BackColor = oSlateTextColor
        DoTextSettingsChanged()

    End Sub

    ''' <summary>
    ''' When the three position buttons share a group, changing the selection raises CheckedChanged
    ''' on both the button cleared and the one set, so DoTextSettingsChanged can run twice for one
    ''' click.
    ''' </summary>
    Private Sub radTextAtBot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSlateTextAtBot.CheckedChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub radTextAtTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSlateTextAtTop.CheckedChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub radTextAtMiddle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSlateTextAtMiddle.CheckedChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub txtSlateXOrigin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSlateXOrigin.TextChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub txtSlateYOrigin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSlateYOrigin.TextChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub txtSlateFontSize1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSlateFontSize1.TextChanged

        DoTextSettingsChanged()

    End Sub

    Private Sub txtSlateYSpacing_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSlateYSpacing.TextChanged

        DoTextSettingsChanged()

    End Sub

    ''' <summary>
    ''' Common path for every text-setting control. It commits all controls through GetCtrlValues
    ''' and redraws only when validation passes, so a non-numeric entry shows a message and the
    ''' preview keeps its last image. Setting BypassChanged to 1 around the work stops nested change
    ''' events from re-entering.
    ''' </summary>
    Private Sub DoTextSettingsChanged()

        If BypassChanged = 0 Then
            BypassChanged = 1
            If GetCtrlValues() = True Then
                RedrawVideoPreview()
            End If
            BypassChanged = 0
        End If

    End Sub

    Private Sub chkSlateAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSlateAdvanced.Click

        DoSlateAdvancedChanged()

    End Sub

    ''' <summary>
    ''' Shows or hides the advanced panel under the same guard. The advanced values are left as they
    ''' are, so hiding the panel does not reset them.
    ''' </summary>
    Private Sub DoSlateAdvancedChanged()

        If BypassChanged = 0 Then
            BypassChanged = 1
            SetSlateAdvanced()
            BypassChanged = 0
        End If


    End Sub

    Private Sub SetSlateAdvanced()

        If chkSlateAdvanced.Checked = True Then
            pnlSlateAdvanced.Visible = True
        Else
            pnlSlateAdvanced.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Moves the main editor's caret to the start of the previous paragraph, which changes the
    ''' paragraph that RedrawVideoPreview reads. A result of -1 from GetPreviousParagraph means
    ''' there is none, and nothing happens.
    ''' </summary>
    Private Sub rolPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rolPrev.Click

        Dim iPara As Integer = CInt(frmMain.GetPreviousParagraph(SelectStart))
        If iPara <> -1 Then
            frmMain.ctlEdit1.SetInsertionPoint(EditLineData(ldStart, iPara), -1, -1)
            SetPreviousNextEnables()
            RedrawVideoPreview()
        End If

    End Sub

    ''' <summary>
    ''' Same as rolPrev_Click, in the forward direction.
    ''' </summary>
    Private Sub rolNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rolNext.Click

        Dim iPara As Integer = CInt(frmMain.GetNextParagraph(SelectStart))
        If iPara <> -1 Then
            frmMain.ctlEdit1.SetInsertionPoint(EditLineData(ldStart, iPara), -1, -1)
            SetPreviousNextEnables()
            RedrawVideoPreview()
        End If

    End Sub

    ''' <summary>
    ''' Has the main form recompute its own previous/next states first and then copies them, so the
    ''' buttons in both windows agree after this call.
    ''' </summary>
    Public Sub SetPreviousNextEnables()

        frmMain.SetPreviousNextEnables()
        rolPrev.Disabled = frmMain.rolPrev.Disabled
        rolNext.Disabled = frmMain.rolNext.Disabled

    End Sub

    Private Sub btnChooseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChooseFolder.Click

        ChooseFolderDialog()

    End Sub

    ''' <summary>
    ''' Creates the export folder if needed so the browser can open on it, then lets the user pick
    ''' another folder. A creation failure shows a message and returns MsgBoxResult.Cancel;
    ''' otherwise the dialog result is returned. Comparing that DialogResult with
    ''' MsgBoxResult.Cancel works because both Cancel values are 2.
    ''' </summary>
    Private Function ChooseFolderDialog() As Integer

        Dim dlgOk As Integer

        Try
            If Not System.IO.Directory.Exists(ExportFolder) Then
                System.IO.Directory.CreateDirectory(ExportFolder)
            End If
        Catch ex As Exception
            MsgBox("Export folder " & Chr(34) & ExportFolder & Chr(34) & " could not be created")
            Return MsgBoxResult.Cancel
        End Try

        Me.FolderBrowserDialog1.SelectedPath = ExportFolder
        dlgOk = Me.FolderBrowserDialog1.ShowDialog()
        If dlgOk <> MsgBoxResult.Cancel Then
            ' Only ExportFolder and the text box change here; GetCtrlValues later reads txtFolder
            ' back into ExportFolder.
            ExportFolder = Me.FolderBrowserDialog1.SelectedPath
            txtFolder.Text = ExportFolder
        End If

        ChooseFolderDialog = dlgOk

    End Function

    Private Sub chkUseInputName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseInputName.Click

        DoUseInputNameChanged()

    End Sub

    ''' <summary>
    ''' When the input name is used, the project box shows the edited file's name without its
    ''' extension, or nothing for an unnamed document; otherwise it shows the stored ExportProject.
    ''' GetCtrlValues stores the box back only in the unchecked case, so a derived name never
    ''' replaces the saved project name.
    ''' </summary>
    Public Sub DoUseInputNameChanged()

        If BypassChanged = 0 Then
            BypassChanged = 1
            If chkUseInputName.Checked = True Then
                txtProject.Text = ""
                If EditFilename.Length > 0 Then
                    txtProject.Text = System.IO.Path.GetFileNameWithoutExtension(EditFilename)
                End If
            Else
                txtProject.Text = ExportProject
            End If
            BypassChanged = 0
        End If

    End Sub

    Private Sub cmbResolution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResolution.SelectedIndexChanged

        DoResolutionChanged(False)

    End Sub

    Private Sub chkWidescreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWidescreen.Click

        DoResolutionChanged(True)

    End Sub

    ''' <summary>
    ''' bWidescreen is True when called from the checkbox and False when called from the resolution
    ''' list. Moving the list to index 0 from another resolution restores the remembered SD
    ''' widescreen choice. Leaving index 0 remembers the current choice before JustifyCtrlResolution
    ''' forces widescreen on for indexes 1 and 2.
    ''' </summary>
    Public Sub DoResolutionChanged(ByVal bWidescreen As Boolean)

        If BypassChanged = 0 Then
            BypassChanged = 1
            If bWidescreen = False Then
                If cmbResolution.SelectedIndex = 0 And ExportResolution <> 0 Then
                    chkWidescreen.Checked = Not ExportLastWidescreenSD = 0
                ElseIf cmbResolution.SelectedIndex <> 0 And ExportResolution = 0 Then
                    ExportLastWidescreenSD = CInt(IIf(chkWidescreen.Checked = True, 1, 0))
                End If
            End If
            JustifyCtrlResolution()
            ' ExportResolution still holds the old resolution here, so the typed path is saved
            ' under the old resolution's keys. GetCtrlValues then commits the new index, and the
            ' two reads load the paths saved for it, falling back to the values already in memory.
            ' For example, going from index 0 to 1 saves under ResToString(0) and loads under
            ' ResToString(1).
            SaveSetting(My.Application.Info.Title, "Export", "ExportBkgPath" & ResToString(ExportResolution), txtPath.Text)
            SaveSetting(My.Application.Info.Title, "Export", "ExportLastBkgPath" & ResToString(ExportResolution), txtPath.Text)
            GetCtrlValues()
            ExportBkgPath(ExportResolution) = GetSetting(My.Application.Info.Title, "Export", "ExportBkgPath" & ResToString(ExportResolution), ExportBkgPath(ExportResolution))
            ExportLastBkgPath(ExportResolution) = GetSetting(My.Application.Info.Title, "Export", "ExportLastBkgPath" & ResToString(ExportResolution), ExportLastBkgPath(ExportResolution))

            txtPath.Text = ExportBkgPath(ExportResolution)
            ' The picture box is resized for the new aspect before drawing.
            SetupVideoPreview()
            RedrawVideoPreview()
            BypassChanged = 0
        End If

    End Sub

    ''' <summary>
    ''' Indexes 1 and 2 are always widescreen; index 0 keeps whatever the checkbox holds.
    ''' </summary>
    Public Sub JustifyCtrlResolution()

        If cmbResolution.SelectedIndex = 0 Then
        ElseIf cmbResolution.SelectedIndex = 1 Then
            chkWidescreen.Checked = True
        ElseIf cmbResolution.SelectedIndex = 2 Then
            chkWidescreen.Checked = True
        End If

    End Sub

    Private Sub btnExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExport.Click

        DoExport()

    End Sub

    ''' <summary>
    ''' Export runs only after every control has validated and been committed, so frmMain.DoExport
    ''' sees the values shown in this window.
    ''' </summary>
    Private Sub DoExport()

        If GetCtrlValues = False Then Exit Sub

        frmMain.DoExport()

    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click

        ' FormClosing cancels the close if validation fails; ExportClosing clears bExportLoaded
        ' when the window really closes.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Loads every control from the shared settings. BypassChanged is 1 while the controls are
    ''' written, so their change handlers neither commit nor redraw; the single RedrawVideoPreview
    ''' at the end draws the loaded state. The result is always True.
    ''' </summary>
    Private Function SetCtrlValues() As Boolean

        Dim bReturn As Boolean

        bReturn = True

        txtPath.Text = ExportBkgPath(ExportResolution)

        Call GetExportOldValues()

        BypassChanged = 1

        txtSlateFont.Text = ExportFont
        txtSlateFontStyle.Text = ExportFontStyle

        txtSlateFontSize.Text = Format$(ExportFontSize, "0.##")
        cboSlateAlignment.SelectedIndex = StringToHorizontalAlignment(ExportAlignment)

        oBackdropColor = ExportTextBackdropColor
        lblBackdropColorSample.BackColor = oBackdropColor
        txtBackdropOpacity.Text = ExportTextBackdropOpacity

        oSlateTextColor = ExportTextColor
        lblSlateTextColorSample.BackColor = oSlateTextColor

        ' ExportAtTop maps 0 to bottom, 1 to top and 2 to middle. Any other value leaves the
        ' buttons as they were.
        If ExportAtTop = 0 Then
            radSlateTextAtBot.Checked = True
            radSlateTextAtTop.Checked = False
            radSlateTextAtMiddle.Checked = False
        ElseIf ExportAtTop = 1 Then
            radSlateTextAtBot.Checked = False
            radSlateTextAtTop.Checked = True
            radSlateTextAtMiddle.Checked = False
        ElseIf ExportAtTop = 2 Then
            radSlateTextAtBot.Checked = False
            radSlateTextAtTop.Checked = False
            radSlateTextAtMiddle.Checked = True
        End If

        chkSlateDropshadow.Checked = ExportDropshadow = 1

        SetupVideoPreview()

        ' The advanced panel opens by itself when any advanced value differs from its default,
        ' including a top line size that differs from the main size.
        Dim bAdv As Boolean = (ExportXOrigin <> EXPORT_XORIGIN_DEFAULT) Or (ExportYOrigin <> EXPORT_YORIGIN_DEFAULT) Or (ExportFontSize1 <> ExportFontSize) Or (ExportYSpacing <> EXPORT_YSPACING_DEFAULT)
        chkSlateAdvanced.Checked = bAdv
        Me.pnlSlateAdvanced.Visible = bAdv
        ' Origins and spacing are fractions shown as percentages, and the top line size is shown
        ' as a percent of the main size: ExportFontSize1 60 with ExportFontSize 40 shows 150.
        txtSlateXOrigin.Text = Format$(ExportXOrigin * 100.0, "0.##")
        txtSlateYOrigin.Text = Format$(ExportYOrigin * 100.0, "0.##")
        txtSlateFontSize1.Text = Format$(ExportFontSize1 / ExportFontSize * 100.0, "0.##")
        txtSlateYSpacing.Text = Format$(ExportYSpacing * 100.0, "0.##")

        ' A negative RWChecker result switches the button and group captions to the single-sample
        ' wording.
        If RWChecker() < 0 Then
            btnExport.Text = "Export sample PNG File"
        Else
            btnExport.Text = "Export to PNG Files"
        End If
        Me.grpExport.Text = btnExport.Text

        txtFolder.Text = ExportFolder
        chkUseInputName.Checked = ExportUseInputName <> 0

        If ExportUseInputName <> 0 Then
            txtProject.Text = ""
            If EditFilename.Length > 0 Then
                txtProject.Text = System.IO.Path.GetFileNameWithoutExtension(EditFilename)
            End If
        Else
            txtProject.Text = ExportProject
        End If

        chkAddPreview.Checked = Not ExportAddPreview = 0
        txtAddPreviewCount.Text = ExportAddPreviewCount

        ' The resolution is set while the handlers are bypassed, so DoResolutionChanged does not
        ' run and the saved paths are not touched.
        cmbResolution.SelectedIndex = ExportResolution
        chkWidescreen.Checked = Not ExportWidescreen = 0

        JustifyCtrlResolution()

        BypassChanged = 0

        RedrawVideoPreview()

        SetCtrlValues = bReturn
    End Function

    ''' <summary>
    ''' Validates the controls and, unless bTestOnly is set, commits them into the shared Export*
    ''' settings with each number clamped. It shows a message and returns False at the first bad
    ''' entry, and then no other setting is changed. The background path copy at the top runs before
    ''' validation, and also in test mode.
    ''' </summary>
    Private Function GetCtrlValues(Optional ByVal bTestOnly As Boolean = False) As Boolean

        ' A typed path is stored only if the file exists; a missing one is left for the check
        ' below to reject.
        If txtPath.Text <> "" Then
            If File.Exists(txtPath.Text) Then
                ExportBkgPath(ExportResolution) = txtPath.Text
            End If
        End If

        ' A path that is not empty but shorter than 6 characters is rejected as an invalid name
        ' without a file check. An empty path passes and means no background.
        If txtPath.Text.Length >= 6 Then
            If File.Exists(txtPath.Text) = False Then
                MsgBox("Background Image does not exist: " & txtPath.Text & vbCrLf & vbCrLf & _
                       "Select a valid file, or choose 'No Image'")
                Return False
            End If
        ElseIf txtPath.Text.Length > 0 Then
            MsgBox("Background Image Filename is not valid: " & txtPath.Text & vbCrLf & vbCrLf & _
                   "Select a valid file, or choose 'No Image'")
            Return False
        End If

        If IsNumeric(txtSlateFontSize.Text) = False Then
            MsgBox("Font Size is not valid: " & txtSlateFontSize.Text & vbCrLf & vbCrLf & _
                "Enter a numeric value")
            GetCtrlValues = False
            Exit Function
        End If

        If IsNumeric(txtSlateXOrigin.Text) = False Then
            MsgBox("Offxet X is not valid: " & txtSlateXOrigin.Text & vbCrLf & vbCrLf & _
                "Enter a numeric value")
            GetCtrlValues = False
            Exit Function
        End If

        If IsNumeric(txtSlateYOrigin.Text) = False Then
            MsgBox("Offxet Y is not valid: " & txtSlateYOrigin.Text & vbCrLf & vbCrLf & _
                "Enter a numeric value")
            GetCtrlValues = False
            Exit Function
        End If

        If IsNumeric(txtSlateFontSize1.Text) = False Then
            MsgBox("Top Line Size is not valid: " & txtSlateFontSize1.Text & vbCrLf & vbCrLf & _
                "Enter a numeric value")
            GetCtrlValues = False
            Exit Function
        End If

        If IsNumeric(txtSlateYSpacing.Text) = False Then
            MsgBox("Line Spacing is not valid: " & txtSlateYSpacing.Text & vbCrLf & vbCrLf & _
                "Enter a numeric value")
            GetCtrlValues = False
            Exit Function
        End If

        ' Test mode stops here, after all checks but before anything is committed.
        If bTestOnly Then
            Return True
        End If

        Dim bReturn As Boolean

        bReturn = True

        ExportFont = txtSlateFont.Text
        ExportFontStyle = txtSlateFontStyle.Text
        ' The numeric branch always holds after the checks above. The font size is then held to
        ' 3..300.
        If IsNumeric(txtSlateFontSize.Text) Then
            ExportFontSize = CSng(txtSlateFontSize.Text)
        Else
            ExportFontSize = EXPORT_FONT_SIZE_DEFAULT
        End If
        If ExportFontSize > 300 Then ExportFontSize = 300
        If ExportFontSize < 3 Then ExportFontSize = 3


        ExportAlignment = HorizontalAlignmentToString(cboSlateAlignment.SelectedIndex)

        ExportTextBackdropColor = oBackdropColor
        ' A non-numeric or too large opacity keeps the previous value, and the result is held to
        ' 0..100.
        If IsInteger(txtBackdropOpacity.Text) Then
            ExportTextBackdropOpacity = CInt(txtBackdropOpacity.Text)
        End If
        If ExportTextBackdropOpacity < 0 Then ExportTextBackdropOpacity = 0
        If ExportTextBackdropOpacity > 100 Then ExportTextBackdropOpacity = 100
        ExportTextColor = oSlateTextColor

        If radSlateTextAtBot.Checked Then
            ExportAtTop = 0
        ElseIf radSlateTextAtTop.Checked Then
            ExportAtTop = 1
        ElseIf radSlateTextAtMiddle.Checked Then
            ExportAtTop = 2
        End If
        If chkSlateDropshadow.Checked = True Then
            ExportDropshadow = 1
        Else
            ExportDropshadow = 0
        End If
        ' Origins are typed as percentages and stored as fractions held to 0..1: "25" becomes
        ' 0.25, and "150" becomes 1.
        If IsNumeric(txtSlateXOrigin.Text) Then
            ExportXOrigin = CSng(txtSlateXOrigin.Text) / 100.0
        End If
        If ExportXOrigin > 1 Then ExportXOrigin = 1
        If ExportXOrigin < 0 Then ExportXOrigin = 0
        If IsNumeric(txtSlateYOrigin.Text) Then
            ExportYOrigin = CSng(txtSlateYOrigin.Text) / 100.0
        End If
        If ExportYOrigin > 1 Then ExportYOrigin = 1
        If ExportYOrigin < 0 Then ExportYOrigin = 0
        ' The top line size is a percent of the already clamped main size, then held to 5..200:
        ' "150" with a main size of 40 gives 60.
        If IsNumeric(txtSlateFontSize1.Text) Then
            ExportFontSize1 = CSng(txtSlateFontSize1.Text) / 100.0 * ExportFontSize
        End If
        If ExportFontSize1 > 200 Then ExportFontSize1 = 200
        If ExportFontSize1 < 5 Then ExportFontSize1 = 5
        ' "150" gives a spacing of 1.5; the result is held to 0.2..10.
        If IsNumeric(txtSlateYSpacing.Text) Then
            ExportYSpacing = CSng(txtSlateYSpacing.Text) / 100.0
        End If
        If ExportYSpacing > 10 Then ExportYSpacing = 10
        If ExportYSpacing < 0.2 Then ExportYSpacing = 0.2

        ExportFolder = txtFolder.Text

        ExportUseInputName = CInt(IIf(chkUseInputName.Checked = True, 1, 0))
        ' With the input name in use, the project text is derived from the file name, so
        ' ExportProject keeps the last name the user typed.
        If chkUseInputName.Checked Then
        Else
            ExportProject = txtProject.Text
        End If

        ' CheckState is stored as its number: 0 unchecked, 1 checked, 2 indeterminate.
        ExportAddPreview = chkAddPreview.CheckState
        ' A non-integer count falls back to EXPORT_PREVIEW_COUNT_DEFAULT, and the result is held
        ' to 1..50.
        If IsInteger(txtAddPreviewCount.Text) = False Then
            ExportAddPreviewCount = EXPORT_PREVIEW_COUNT_DEFAULT
        Else
            ExportAddPreviewCount = CInt(txtAddPreviewCount.Text)
        End If
        If ExportAddPreviewCount > 50 Then ExportAddPreviewCount = 50
        If ExportAddPreviewCount < 1 Then ExportAddPreviewCount = 1

        ExportResolution = cmbResolution.SelectedIndex
        ExportWidescreen = CInt(IIf(chkWidescreen.Checked = True, 1, 0))

        ' The SD widescreen choice is remembered before resolutions 1 and 2 force widescreen on,
        ' so the checkbox value is kept only for index 0.
        If ExportResolution = 0 Then
            ExportLastWidescreenSD = ExportWidescreen
        End If

        If ExportResolution = 0 Then
        ElseIf ExportResolution = 1 Then
            ExportWidescreen = 1
        ElseIf ExportResolution = 2 Then
            ExportWidescreen = 1
        End If

        JustifyExportSettings()

        GetCtrlValues = bReturn
    End Function

    ''' <summary>
    ''' True when the path is empty or names an existing file.
    ''' </summary>
    Private Function IsValid() As Boolean

        Dim bReturn As Boolean

        bReturn = True

        If txtPath.Text <> "" Then
            If File.Exists(txtPath.Text) = False Then
                bReturn = False
            End If
        End If

        IsValid = bReturn

    End Function

    ''' <summary>
    ''' Standard definition without widescreen gets a 320x240 (4:3) preview. Every other case gets
    ''' 427x240, about 16:9, shifted 53 pixels to the left.
    ''' </summary>
    Private Sub SetupVideoPreview()

        If ExportResolution = 0 And ExportWidescreen = 0 Then
            picVideoPreview.Location = New System.Drawing.Point(489, 17)
            picVideoPreview.Size = New System.Drawing.Size(320, 240)
        Else
            picVideoPreview.Location = New System.Drawing.Point(436, 17)
            picVideoPreview.Size = New System.Drawing.Size(427, 240)
        End If

    End Sub

    Private Sub ResetVideoPreview()

    End Sub

    ''' <summary>
    ''' Rebuilds the preview from the paragraph under the main editor's caret: it gathers the
    ''' paragraph's lines, draws the background and slate text on a full-size frame, then scales
    ''' that frame into the picture box. If a background path is set but the file is missing, is not
    ''' an image path or is invalid, it returns early and the old preview stays.
    ''' </summary>
    Public Sub RedrawVideoPreview()

        ResetFilterIdle()

        Call ResetVideoPreview()

        Dim oG As Graphics
        Dim oG1 As Graphics

        Dim lsLines As New List(Of String)

        Dim oBlackBitmap As Bitmap

        ' With no text, the line list stays empty and only the background is drawn.
        If EditTextLength > 0 Then
            Dim iColumn As Integer
            Dim iStartLine As Integer = -1
            Dim iEndLine As Integer = -1
            Dim iLine As Integer
            Dim iCurLine As Integer
            frmMain.ctlEdit1.GetColumnLine(SelectStart, iColumn, iCurLine)
            iStartLine = iCurLine
            iEndLine = iCurLine
            ' This walks back while ldFlagPar of EditLineData(ldFlags, line) is set, then forward
            ' from the start, to collect the lines of the paragraph under the caret.
            For iLine = iCurLine To 0 Step -1
                If (EditLineData(ldFlags, iLine) And ldFlagPar) Then
                    iStartLine = iLine
                Else
                    Exit For
                End If
            Next iLine
            iEndLine = iStartLine
            ' The forward scan starts one line after the start, so the end never comes before the
            ' start. If the caret line lacks the flag, the back scan stops at once and the start
            ' stays on the caret line.
            If iStartLine + 1 <= EditLineCount - 1 Then
                For iLine = iStartLine + 1 To EditLineCount - 1
                    If (EditLineData(ldFlags, iLine) And ldFlagPar) Then
                        iEndLine = iLine
                    Else
                        Exit For
                    End If
                Next iLine
            End If
            ' Lines are read only when the range lies inside the line table.
            If iStartLine >= 0 And iEndLine < EditLineCount And iStartLine <= iEndLine Then
                Dim ln As Integer
                Dim lnOffset As Integer
                Dim lnLength As Integer
                Dim sLine As String
                For ln = iStartLine To iEndLine
                    lnOffset = EditLineData(ldStart, ln)
                    lnLength = EditLineData(ldLength, ln)
                    ' Mid$ is 1-based, so the offsets in EditLineData(ldStart, ..) are used as 1-based
                    ' positions.
                    sLine = Mid$(EditText, lnOffset, lnLength)
                    lsLines.Add(sLine)
                Next ln
            End If
        End If

        ' The working frame comes from CreateNewBitmap, is prepared by SetupBitmapRes and is
        ' painted black first, so a missing or empty background still gives a black frame.
        oBlackBitmap = CreateNewBitmap(True, -1, -1)
        SetupBitmapRes(oBlackBitmap)
        oG = Graphics.FromImage(oBlackBitmap)
        oG.FillRectangle(brBlack, 0, 0, oBlackBitmap.Width, oBlackBitmap.Height)

        If ExportBkgPath(ExportResolution) <> "" Then
            If File.Exists(ExportBkgPath(ExportResolution)) And IsImageFilePath(ExportBkgPath(ExportResolution)) Then
                If IsImageFileValid(ExportBkgPath(ExportResolution), False, "") Then

                    ' The image is stretched to the frame size, so a background of another size is
                    ' scaled rather than cropped.
                    Dim oImage As Bitmap = ReadBitmapFromFile(ExportBkgPath(ExportResolution), True)
                    oG.DrawImage(oImage, 0, 0, oBlackBitmap.Width, oBlackBitmap.Height)
                    oImage.Dispose()

                Else
                    ' Each early exit disposes the graphics object and the frame it created.
                    oG.Dispose() : oBlackBitmap.Dispose()
                    Exit Sub
                End If
            Else
                oG.Dispose() : oBlackBitmap.Dispose()
                Exit Sub
            End If
        End If
        oG.Dispose()

        ' RenderSlate draws the gathered lines onto the frame.
        RenderSlate(lsLines, oBlackBitmap, -1)

        ' The old image is held and disposed only after the new bitmap is assigned, so the picture
        ' box never paints a disposed image. The 24-bit copy at the box's size is the one kept in
        ' m_oPreviewBitmap.
        Dim oOldPreview As Image = picVideoPreview.Image
        m_oPreviewBitmap = New Bitmap(picVideoPreview.Width, picVideoPreview.Height, Imaging.PixelFormat.Format24bppRgb)
        oG1 = Graphics.FromImage(m_oPreviewBitmap)
        oG1.DrawImage(oBlackBitmap, 0, 0, m_oPreviewBitmap.Width, m_oPreviewBitmap.Height)
        oG1.Dispose()
        oBlackBitmap.Dispose()
        picVideoPreview.Image = m_oPreviewBitmap
        If oOldPreview IsNot Nothing Then oOldPreview.Dispose()
        picVideoPreview.Refresh()

    End Sub

    ''' <summary>
    ''' Splits slate text into lines through StringToLines. An empty string gives an empty list
    ''' without calling it.
    ''' </summary>
    Public Function MakeSlateLines(ByVal sLines As String) As List(Of String)

        Dim aReturn As List(Of String)

        If sLines <> "" Then
            aReturn = StringToLines(sLines)
        Else
            aReturn = New List(Of String)
        End If

        MakeSlateLines = aReturn

    End Function

End Class

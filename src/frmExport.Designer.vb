<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnExport As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.btnExport = New System.Windows.Forms.Button()
        Me.lblPngOnly = New System.Windows.Forms.Label()
        Me.lblVideoPreview = New System.Windows.Forms.Label()
        Me.picVideoPreview = New System.Windows.Forms.PictureBox()
        Me.btnNoImage = New System.Windows.Forms.Button()
        Me.btnBgndPath = New System.Windows.Forms.Button()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.edgT = New System.Windows.Forms.Label()
        Me.edgR = New System.Windows.Forms.Label()
        Me.edgB = New System.Windows.Forms.Label()
        Me.edgL = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.chkSlateDropshadow = New System.Windows.Forms.CheckBox()
        Me.pnlSlateAdvanced = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblSpacing1Prompt = New System.Windows.Forms.Label()
        Me.lblMarginYPrompt = New System.Windows.Forms.Label()
        Me.lblMarginXPrompt = New System.Windows.Forms.Label()
        Me.txtSlateYSpacing = New System.Windows.Forms.TextBox()
        Me.lblSlateYSpacing = New System.Windows.Forms.Label()
        Me.txtSlateFontSize1 = New System.Windows.Forms.TextBox()
        Me.lblSlateFontSize1 = New System.Windows.Forms.Label()
        Me.txtSlateYOrigin = New System.Windows.Forms.TextBox()
        Me.lblSlateYOrigin = New System.Windows.Forms.Label()
        Me.txtSlateXOrigin = New System.Windows.Forms.TextBox()
        Me.lblSlateXOrigin = New System.Windows.Forms.Label()
        Me.chkSlateAdvanced = New System.Windows.Forms.CheckBox()
        Me.txtSlateFontStyle = New System.Windows.Forms.TextBox()
        Me.cboSlateAlignment = New System.Windows.Forms.ComboBox()
        Me.lblTextAlignment = New System.Windows.Forms.Label()
        Me.pnlSlateAtTop = New System.Windows.Forms.Panel()
        Me.radSlateTextAtMiddle = New System.Windows.Forms.RadioButton()
        Me.radSlateTextAtBot = New System.Windows.Forms.RadioButton()
        Me.radSlateTextAtTop = New System.Windows.Forms.RadioButton()
        Me.btnTextChooseColor = New System.Windows.Forms.Button()
        Me.lblSlateTextColorSample = New System.Windows.Forms.Label()
        Me.lblSlateTextColor = New System.Windows.Forms.Label()
        Me.txtSlateFontSize = New System.Windows.Forms.TextBox()
        Me.lblSlateFontSize = New System.Windows.Forms.Label()
        Me.lblSlateFontStyle = New System.Windows.Forms.Label()
        Me.lblSlateAtTop = New System.Windows.Forms.Label()
        Me.btnTextChooseFont = New System.Windows.Forms.Button()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.txtSlateFont = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnChooseFolder = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.chkUseInputName = New System.Windows.Forms.CheckBox()
        Me.grpExport = New System.Windows.Forms.GroupBox()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.txtAddPreviewCount = New System.Windows.Forms.TextBox()
        Me.lblAddPreview = New System.Windows.Forms.Label()
        Me.chkAddPreview = New System.Windows.Forms.CheckBox()
        Me.chkWidescreen = New System.Windows.Forms.CheckBox()
        Me.lblResolution = New System.Windows.Forms.Label()
        Me.cmbResolution = New System.Windows.Forms.ComboBox()
        Me.btnBackdropChooseColor = New System.Windows.Forms.Button()
        Me.lblBackdropColorSample = New System.Windows.Forms.Label()
        Me.lblBackdropColor = New System.Windows.Forms.Label()
        Me.lblBackdropOpacityPrompt = New System.Windows.Forms.Label()
        Me.txtBackdropOpacity = New System.Windows.Forms.TextBox()
        Me.lblBackdropOpacity = New System.Windows.Forms.Label()
        Me.rolNext = New RolloverControl()
        Me.rolPrev = New RolloverControl()
        CType(Me.picVideoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSlateAdvanced.SuspendLayout()
        Me.pnlSlateAtTop.SuspendLayout()
        Me.grpExport.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.Silver
        Me.btnExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport.Location = New System.Drawing.Point(44, 230)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport.Size = New System.Drawing.Size(169, 24)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export to PNG Files"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'lblPngOnly
        '
        Me.lblPngOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPngOnly.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPngOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblPngOnly.Location = New System.Drawing.Point(167, 58)
        Me.lblPngOnly.Name = "lblPngOnly"
        Me.lblPngOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPngOnly.Size = New System.Drawing.Size(82, 18)
        Me.lblPngOnly.TabIndex = 224
        Me.lblPngOnly.Text = "(PNG only)"
        '
        'lblVideoPreview
        '
        Me.lblVideoPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVideoPreview.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblVideoPreview.ForeColor = System.Drawing.Color.White
        Me.lblVideoPreview.Location = New System.Drawing.Point(588, 272)
        Me.lblVideoPreview.Name = "lblVideoPreview"
        Me.lblVideoPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVideoPreview.Size = New System.Drawing.Size(127, 20)
        Me.lblVideoPreview.TabIndex = 185
        Me.lblVideoPreview.Text = "Video Preview"
        Me.lblVideoPreview.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picVideoPreview
        '
        Me.picVideoPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picVideoPreview.Location = New System.Drawing.Point(436, 17)
        Me.picVideoPreview.Name = "picVideoPreview"
        Me.picVideoPreview.Size = New System.Drawing.Size(427, 240)
        Me.picVideoPreview.TabIndex = 184
        Me.picVideoPreview.TabStop = False
        '
        'btnNoImage
        '
        Me.btnNoImage.BackColor = System.Drawing.SystemColors.Control
        Me.btnNoImage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNoImage.Location = New System.Drawing.Point(341, 53)
        Me.btnNoImage.Name = "btnNoImage"
        Me.btnNoImage.Size = New System.Drawing.Size(72, 24)
        Me.btnNoImage.TabIndex = 139
        Me.btnNoImage.TabStop = False
        Me.btnNoImage.Text = "Clear"
        Me.btnNoImage.UseVisualStyleBackColor = False
        '
        'btnBgndPath
        '
        Me.btnBgndPath.BackColor = System.Drawing.Color.Gray
        Me.btnBgndPath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBgndPath.ForeColor = System.Drawing.Color.White
        Me.btnBgndPath.Location = New System.Drawing.Point(247, 53)
        Me.btnBgndPath.Name = "btnBgndPath"
        Me.btnBgndPath.Size = New System.Drawing.Size(82, 24)
        Me.btnBgndPath.TabIndex = 137
        Me.btnBgndPath.TabStop = False
        Me.btnBgndPath.Text = "Choose…"
        Me.btnBgndPath.UseVisualStyleBackColor = False
        '
        'lblPath
        '
        Me.lblPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPath.ForeColor = System.Drawing.Color.White
        Me.lblPath.Location = New System.Drawing.Point(36, 58)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPath.Size = New System.Drawing.Size(138, 18)
        Me.lblPath.TabIndex = 134
        Me.lblPath.Text = "Background Image:"
        '
        'txtPath
        '
        Me.txtPath.AcceptsReturn = True
        Me.txtPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.ForeColor = System.Drawing.Color.Black
        Me.txtPath.Location = New System.Drawing.Point(30, 80)
        Me.txtPath.MaxLength = 0
        Me.txtPath.Multiline = True
        Me.txtPath.Name = "txtPath"
        Me.txtPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath.Size = New System.Drawing.Size(384, 40)
        Me.txtPath.TabIndex = 133
        '
        'edgT
        '
        Me.edgT.BackColor = System.Drawing.Color.Firebrick
        Me.edgT.Dock = System.Windows.Forms.DockStyle.Top
        Me.edgT.Location = New System.Drawing.Point(5, 0)
        Me.edgT.Name = "edgT"
        Me.edgT.Size = New System.Drawing.Size(870, 5)
        Me.edgT.TabIndex = 214
        '
        'edgR
        '
        Me.edgR.BackColor = System.Drawing.Color.Firebrick
        Me.edgR.Dock = System.Windows.Forms.DockStyle.Right
        Me.edgR.Location = New System.Drawing.Point(875, 0)
        Me.edgR.Name = "edgR"
        Me.edgR.Size = New System.Drawing.Size(5, 617)
        Me.edgR.TabIndex = 213
        '
        'edgB
        '
        Me.edgB.BackColor = System.Drawing.Color.Firebrick
        Me.edgB.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.edgB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.edgB.Location = New System.Drawing.Point(5, 617)
        Me.edgB.Name = "edgB"
        Me.edgB.Size = New System.Drawing.Size(875, 5)
        Me.edgB.TabIndex = 212
        '
        'edgL
        '
        Me.edgL.BackColor = System.Drawing.Color.Firebrick
        Me.edgL.Dock = System.Windows.Forms.DockStyle.Left
        Me.edgL.Location = New System.Drawing.Point(0, 0)
        Me.edgL.Name = "edgL"
        Me.edgL.Size = New System.Drawing.Size(5, 622)
        Me.edgL.TabIndex = 211
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'chkSlateDropshadow
        '
        Me.chkSlateDropshadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.chkSlateDropshadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSlateDropshadow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkSlateDropshadow.ForeColor = System.Drawing.Color.White
        Me.chkSlateDropshadow.Location = New System.Drawing.Point(206, 427)
        Me.chkSlateDropshadow.Name = "chkSlateDropshadow"
        Me.chkSlateDropshadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSlateDropshadow.Size = New System.Drawing.Size(144, 21)
        Me.chkSlateDropshadow.TabIndex = 269
        Me.chkSlateDropshadow.Text = "Drop Shadow"
        Me.chkSlateDropshadow.UseVisualStyleBackColor = False
        '
        'pnlSlateAdvanced
        '
        Me.pnlSlateAdvanced.Controls.Add(Me.Label14)
        Me.pnlSlateAdvanced.Controls.Add(Me.lblSpacing1Prompt)
        Me.pnlSlateAdvanced.Controls.Add(Me.lblMarginYPrompt)
        Me.pnlSlateAdvanced.Controls.Add(Me.lblMarginXPrompt)
        Me.pnlSlateAdvanced.Controls.Add(Me.txtSlateYSpacing)
        Me.pnlSlateAdvanced.Controls.Add(Me.lblSlateYSpacing)
        Me.pnlSlateAdvanced.Controls.Add(Me.txtSlateFontSize1)
        Me.pnlSlateAdvanced.Controls.Add(Me.lblSlateFontSize1)
        Me.pnlSlateAdvanced.Controls.Add(Me.txtSlateYOrigin)
        Me.pnlSlateAdvanced.Controls.Add(Me.lblSlateYOrigin)
        Me.pnlSlateAdvanced.Controls.Add(Me.txtSlateXOrigin)
        Me.pnlSlateAdvanced.Controls.Add(Me.lblSlateXOrigin)
        Me.pnlSlateAdvanced.Location = New System.Drawing.Point(28, 456)
        Me.pnlSlateAdvanced.Name = "pnlSlateAdvanced"
        Me.pnlSlateAdvanced.Size = New System.Drawing.Size(428, 126)
        Me.pnlSlateAdvanced.TabIndex = 268
        '
        'Label14
        '
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(287, 99)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(134, 18)
        Me.Label14.TabIndex = 260
        Me.Label14.Text = "% of Font Size"
        '
        'lblSpacing1Prompt
        '
        Me.lblSpacing1Prompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpacing1Prompt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpacing1Prompt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSpacing1Prompt.Location = New System.Drawing.Point(287, 69)
        Me.lblSpacing1Prompt.Name = "lblSpacing1Prompt"
        Me.lblSpacing1Prompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpacing1Prompt.Size = New System.Drawing.Size(134, 18)
        Me.lblSpacing1Prompt.TabIndex = 259
        Me.lblSpacing1Prompt.Text = "% of Font Size"
        '
        'lblMarginYPrompt
        '
        Me.lblMarginYPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginYPrompt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginYPrompt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMarginYPrompt.Location = New System.Drawing.Point(287, 39)
        Me.lblMarginYPrompt.Name = "lblMarginYPrompt"
        Me.lblMarginYPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginYPrompt.Size = New System.Drawing.Size(131, 18)
        Me.lblMarginYPrompt.TabIndex = 258
        Me.lblMarginYPrompt.Text = "% of Screen Size"
        '
        'lblMarginXPrompt
        '
        Me.lblMarginXPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginXPrompt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginXPrompt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMarginXPrompt.Location = New System.Drawing.Point(286, 9)
        Me.lblMarginXPrompt.Name = "lblMarginXPrompt"
        Me.lblMarginXPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginXPrompt.Size = New System.Drawing.Size(132, 18)
        Me.lblMarginXPrompt.TabIndex = 257
        Me.lblMarginXPrompt.Text = "% of Screen Size"
        '
        'txtSlateYSpacing
        '
        Me.txtSlateYSpacing.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlateYSpacing.Location = New System.Drawing.Point(170, 94)
        Me.txtSlateYSpacing.Name = "txtSlateYSpacing"
        Me.txtSlateYSpacing.Size = New System.Drawing.Size(108, 26)
        Me.txtSlateYSpacing.TabIndex = 256
        Me.txtSlateYSpacing.Text = "67"
        '
        'lblSlateYSpacing
        '
        Me.lblSlateYSpacing.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateYSpacing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateYSpacing.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateYSpacing.ForeColor = System.Drawing.Color.White
        Me.lblSlateYSpacing.Location = New System.Drawing.Point(14, 96)
        Me.lblSlateYSpacing.Name = "lblSlateYSpacing"
        Me.lblSlateYSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateYSpacing.Size = New System.Drawing.Size(153, 20)
        Me.lblSlateYSpacing.TabIndex = 255
        Me.lblSlateYSpacing.Text = "Line Spacing:"
        Me.lblSlateYSpacing.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSlateFontSize1
        '
        Me.txtSlateFontSize1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlateFontSize1.Location = New System.Drawing.Point(170, 64)
        Me.txtSlateFontSize1.Name = "txtSlateFontSize1"
        Me.txtSlateFontSize1.Size = New System.Drawing.Size(108, 26)
        Me.txtSlateFontSize1.TabIndex = 254
        Me.txtSlateFontSize1.Text = "100.00"
        '
        'lblSlateFontSize1
        '
        Me.lblSlateFontSize1.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateFontSize1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateFontSize1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateFontSize1.ForeColor = System.Drawing.Color.White
        Me.lblSlateFontSize1.Location = New System.Drawing.Point(14, 66)
        Me.lblSlateFontSize1.Name = "lblSlateFontSize1"
        Me.lblSlateFontSize1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateFontSize1.Size = New System.Drawing.Size(153, 20)
        Me.lblSlateFontSize1.TabIndex = 253
        Me.lblSlateFontSize1.Text = "Top Line Size:"
        Me.lblSlateFontSize1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSlateYOrigin
        '
        Me.txtSlateYOrigin.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlateYOrigin.Location = New System.Drawing.Point(170, 34)
        Me.txtSlateYOrigin.Name = "txtSlateYOrigin"
        Me.txtSlateYOrigin.Size = New System.Drawing.Size(108, 26)
        Me.txtSlateYOrigin.TabIndex = 249
        Me.txtSlateYOrigin.Text = "7.61"
        '
        'lblSlateYOrigin
        '
        Me.lblSlateYOrigin.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateYOrigin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateYOrigin.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateYOrigin.ForeColor = System.Drawing.Color.White
        Me.lblSlateYOrigin.Location = New System.Drawing.Point(14, 36)
        Me.lblSlateYOrigin.Name = "lblSlateYOrigin"
        Me.lblSlateYOrigin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateYOrigin.Size = New System.Drawing.Size(153, 20)
        Me.lblSlateYOrigin.TabIndex = 248
        Me.lblSlateYOrigin.Text = "Offset Y:"
        Me.lblSlateYOrigin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSlateXOrigin
        '
        Me.txtSlateXOrigin.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlateXOrigin.Location = New System.Drawing.Point(170, 4)
        Me.txtSlateXOrigin.Name = "txtSlateXOrigin"
        Me.txtSlateXOrigin.Size = New System.Drawing.Size(108, 26)
        Me.txtSlateXOrigin.TabIndex = 247
        Me.txtSlateXOrigin.Text = "6.25"
        '
        'lblSlateXOrigin
        '
        Me.lblSlateXOrigin.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateXOrigin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateXOrigin.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateXOrigin.ForeColor = System.Drawing.Color.White
        Me.lblSlateXOrigin.Location = New System.Drawing.Point(14, 6)
        Me.lblSlateXOrigin.Name = "lblSlateXOrigin"
        Me.lblSlateXOrigin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateXOrigin.Size = New System.Drawing.Size(153, 20)
        Me.lblSlateXOrigin.TabIndex = 246
        Me.lblSlateXOrigin.Text = "Offset X:"
        Me.lblSlateXOrigin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkSlateAdvanced
        '
        Me.chkSlateAdvanced.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.chkSlateAdvanced.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSlateAdvanced.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkSlateAdvanced.ForeColor = System.Drawing.Color.White
        Me.chkSlateAdvanced.Location = New System.Drawing.Point(49, 427)
        Me.chkSlateAdvanced.Name = "chkSlateAdvanced"
        Me.chkSlateAdvanced.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSlateAdvanced.Size = New System.Drawing.Size(144, 21)
        Me.chkSlateAdvanced.TabIndex = 267
        Me.chkSlateAdvanced.Text = "Advanced Mode"
        Me.chkSlateAdvanced.UseVisualStyleBackColor = False
        '
        'txtSlateFontStyle
        '
        Me.txtSlateFontStyle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlateFontStyle.Location = New System.Drawing.Point(174, 262)
        Me.txtSlateFontStyle.Name = "txtSlateFontStyle"
        Me.txtSlateFontStyle.ReadOnly = True
        Me.txtSlateFontStyle.Size = New System.Drawing.Size(199, 26)
        Me.txtSlateFontStyle.TabIndex = 283
        Me.txtSlateFontStyle.Text = "Bold"
        '
        'cboSlateAlignment
        '
        Me.cboSlateAlignment.BackColor = System.Drawing.SystemColors.Window
        Me.cboSlateAlignment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSlateAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlateAlignment.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSlateAlignment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSlateAlignment.Items.AddRange(New Object() {"Left", "Right", "Center"})
        Me.cboSlateAlignment.Location = New System.Drawing.Point(174, 325)
        Me.cboSlateAlignment.Name = "cboSlateAlignment"
        Me.cboSlateAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSlateAlignment.Size = New System.Drawing.Size(199, 27)
        Me.cboSlateAlignment.TabIndex = 282
        '
        'lblTextAlignment
        '
        Me.lblTextAlignment.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblTextAlignment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTextAlignment.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextAlignment.ForeColor = System.Drawing.Color.White
        Me.lblTextAlignment.Location = New System.Drawing.Point(38, 328)
        Me.lblTextAlignment.Name = "lblTextAlignment"
        Me.lblTextAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTextAlignment.Size = New System.Drawing.Size(133, 20)
        Me.lblTextAlignment.TabIndex = 281
        Me.lblTextAlignment.Text = "Text Alignment:"
        Me.lblTextAlignment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlSlateAtTop
        '
        Me.pnlSlateAtTop.Controls.Add(Me.radSlateTextAtMiddle)
        Me.pnlSlateAtTop.Controls.Add(Me.radSlateTextAtBot)
        Me.pnlSlateAtTop.Controls.Add(Me.radSlateTextAtTop)
        Me.pnlSlateAtTop.Location = New System.Drawing.Point(179, 392)
        Me.pnlSlateAtTop.Name = "pnlSlateAtTop"
        Me.pnlSlateAtTop.Size = New System.Drawing.Size(252, 23)
        Me.pnlSlateAtTop.TabIndex = 280
        '
        'radSlateTextAtMiddle
        '
        Me.radSlateTextAtMiddle.AutoSize = True
        Me.radSlateTextAtMiddle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.radSlateTextAtMiddle.ForeColor = System.Drawing.Color.White
        Me.radSlateTextAtMiddle.Location = New System.Drawing.Point(83, 1)
        Me.radSlateTextAtMiddle.Name = "radSlateTextAtMiddle"
        Me.radSlateTextAtMiddle.Size = New System.Drawing.Size(69, 20)
        Me.radSlateTextAtMiddle.TabIndex = 253
        Me.radSlateTextAtMiddle.Text = "Middle"
        Me.radSlateTextAtMiddle.UseVisualStyleBackColor = True
        '
        'radSlateTextAtBot
        '
        Me.radSlateTextAtBot.AutoSize = True
        Me.radSlateTextAtBot.Checked = True
        Me.radSlateTextAtBot.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.radSlateTextAtBot.ForeColor = System.Drawing.Color.White
        Me.radSlateTextAtBot.Location = New System.Drawing.Point(162, 1)
        Me.radSlateTextAtBot.Name = "radSlateTextAtBot"
        Me.radSlateTextAtBot.Size = New System.Drawing.Size(88, 20)
        Me.radSlateTextAtBot.TabIndex = 251
        Me.radSlateTextAtBot.TabStop = True
        Me.radSlateTextAtBot.Text = "At Bottom"
        Me.radSlateTextAtBot.UseVisualStyleBackColor = True
        '
        'radSlateTextAtTop
        '
        Me.radSlateTextAtTop.AutoSize = True
        Me.radSlateTextAtTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.radSlateTextAtTop.ForeColor = System.Drawing.Color.White
        Me.radSlateTextAtTop.Location = New System.Drawing.Point(6, 1)
        Me.radSlateTextAtTop.Name = "radSlateTextAtTop"
        Me.radSlateTextAtTop.Size = New System.Drawing.Size(66, 20)
        Me.radSlateTextAtTop.TabIndex = 250
        Me.radSlateTextAtTop.Text = "At Top"
        Me.radSlateTextAtTop.UseVisualStyleBackColor = True
        '
        'btnTextChooseColor
        '
        Me.btnTextChooseColor.BackColor = System.Drawing.Color.Gray
        Me.btnTextChooseColor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTextChooseColor.ForeColor = System.Drawing.Color.White
        Me.btnTextChooseColor.Location = New System.Drawing.Point(291, 360)
        Me.btnTextChooseColor.Name = "btnTextChooseColor"
        Me.btnTextChooseColor.Size = New System.Drawing.Size(82, 24)
        Me.btnTextChooseColor.TabIndex = 279
        Me.btnTextChooseColor.TabStop = False
        Me.btnTextChooseColor.Text = "Choose…"
        Me.btnTextChooseColor.UseVisualStyleBackColor = False
        '
        'lblSlateTextColorSample
        '
        Me.lblSlateTextColorSample.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblSlateTextColorSample.Location = New System.Drawing.Point(174, 359)
        Me.lblSlateTextColorSample.Name = "lblSlateTextColorSample"
        Me.lblSlateTextColorSample.Size = New System.Drawing.Size(108, 26)
        Me.lblSlateTextColorSample.TabIndex = 278
        '
        'lblSlateTextColor
        '
        Me.lblSlateTextColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateTextColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateTextColor.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateTextColor.ForeColor = System.Drawing.Color.White
        Me.lblSlateTextColor.Location = New System.Drawing.Point(38, 361)
        Me.lblSlateTextColor.Name = "lblSlateTextColor"
        Me.lblSlateTextColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateTextColor.Size = New System.Drawing.Size(133, 20)
        Me.lblSlateTextColor.TabIndex = 277
        Me.lblSlateTextColor.Text = "Text Color:"
        Me.lblSlateTextColor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSlateFontSize
        '
        Me.txtSlateFontSize.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlateFontSize.Location = New System.Drawing.Point(174, 294)
        Me.txtSlateFontSize.Name = "txtSlateFontSize"
        Me.txtSlateFontSize.Size = New System.Drawing.Size(199, 26)
        Me.txtSlateFontSize.TabIndex = 276
        Me.txtSlateFontSize.Text = "14.5"
        '
        'lblSlateFontSize
        '
        Me.lblSlateFontSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateFontSize.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateFontSize.ForeColor = System.Drawing.Color.White
        Me.lblSlateFontSize.Location = New System.Drawing.Point(36, 296)
        Me.lblSlateFontSize.Name = "lblSlateFontSize"
        Me.lblSlateFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateFontSize.Size = New System.Drawing.Size(135, 20)
        Me.lblSlateFontSize.TabIndex = 275
        Me.lblSlateFontSize.Text = "Font Size:"
        Me.lblSlateFontSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSlateFontStyle
        '
        Me.lblSlateFontStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateFontStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateFontStyle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateFontStyle.ForeColor = System.Drawing.Color.White
        Me.lblSlateFontStyle.Location = New System.Drawing.Point(37, 264)
        Me.lblSlateFontStyle.Name = "lblSlateFontStyle"
        Me.lblSlateFontStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateFontStyle.Size = New System.Drawing.Size(134, 20)
        Me.lblSlateFontStyle.TabIndex = 274
        Me.lblSlateFontStyle.Text = "Font Style:"
        Me.lblSlateFontStyle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSlateAtTop
        '
        Me.lblSlateAtTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblSlateAtTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlateAtTop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlateAtTop.ForeColor = System.Drawing.Color.White
        Me.lblSlateAtTop.Location = New System.Drawing.Point(44, 392)
        Me.lblSlateAtTop.Name = "lblSlateAtTop"
        Me.lblSlateAtTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlateAtTop.Size = New System.Drawing.Size(127, 20)
        Me.lblSlateAtTop.TabIndex = 273
        Me.lblSlateAtTop.Text = "Draw Text:"
        Me.lblSlateAtTop.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnTextChooseFont
        '
        Me.btnTextChooseFont.BackColor = System.Drawing.Color.Gray
        Me.btnTextChooseFont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTextChooseFont.ForeColor = System.Drawing.Color.White
        Me.btnTextChooseFont.Location = New System.Drawing.Point(292, 208)
        Me.btnTextChooseFont.Name = "btnTextChooseFont"
        Me.btnTextChooseFont.Size = New System.Drawing.Size(82, 24)
        Me.btnTextChooseFont.TabIndex = 272
        Me.btnTextChooseFont.TabStop = False
        Me.btnTextChooseFont.Text = "Choose…"
        Me.btnTextChooseFont.UseVisualStyleBackColor = False
        '
        'lblFont
        '
        Me.lblFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.ForeColor = System.Drawing.Color.White
        Me.lblFont.Location = New System.Drawing.Point(33, 212)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont.Size = New System.Drawing.Size(79, 18)
        Me.lblFont.TabIndex = 271
        Me.lblFont.Text = "Text Font:"
        '
        'txtSlateFont
        '
        Me.txtSlateFont.AcceptsReturn = True
        Me.txtSlateFont.BackColor = System.Drawing.SystemColors.Window
        Me.txtSlateFont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSlateFont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlateFont.ForeColor = System.Drawing.Color.Black
        Me.txtSlateFont.Location = New System.Drawing.Point(32, 234)
        Me.txtSlateFont.MaxLength = 0
        Me.txtSlateFont.Name = "txtSlateFont"
        Me.txtSlateFont.ReadOnly = True
        Me.txtSlateFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSlateFont.Size = New System.Drawing.Size(341, 22)
        Me.txtSlateFont.TabIndex = 270
        Me.txtSlateFont.Text = "Arial Black"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(8, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(396, 21)
        Me.Label10.TabIndex = 284
        Me.Label10.Text = "Select PNG Title Font, with optional Background"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnChooseFolder
        '
        Me.btnChooseFolder.BackColor = System.Drawing.Color.Gray
        Me.btnChooseFolder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChooseFolder.ForeColor = System.Drawing.Color.White
        Me.btnChooseFolder.Location = New System.Drawing.Point(270, 19)
        Me.btnChooseFolder.Name = "btnChooseFolder"
        Me.btnChooseFolder.Size = New System.Drawing.Size(82, 24)
        Me.btnChooseFolder.TabIndex = 287
        Me.btnChooseFolder.TabStop = False
        Me.btnChooseFolder.Text = "Choose…"
        Me.btnChooseFolder.UseVisualStyleBackColor = False
        '
        'lblFolder
        '
        Me.lblFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolder.ForeColor = System.Drawing.Color.White
        Me.lblFolder.Location = New System.Drawing.Point(12, 24)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolder.Size = New System.Drawing.Size(122, 18)
        Me.lblFolder.TabIndex = 286
        Me.lblFolder.Text = "Export Folder:"
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolder.ForeColor = System.Drawing.Color.Black
        Me.txtFolder.Location = New System.Drawing.Point(11, 48)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Multiline = True
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(344, 40)
        Me.txtFolder.TabIndex = 285
        '
        'lblProject
        '
        Me.lblProject.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProject.ForeColor = System.Drawing.Color.White
        Me.lblProject.Location = New System.Drawing.Point(12, 94)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProject.Size = New System.Drawing.Size(108, 18)
        Me.lblProject.TabIndex = 290
        Me.lblProject.Text = "Project Name:"
        '
        'txtProject
        '
        Me.txtProject.AcceptsReturn = True
        Me.txtProject.BackColor = System.Drawing.SystemColors.Window
        Me.txtProject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProject.ForeColor = System.Drawing.Color.Black
        Me.txtProject.Location = New System.Drawing.Point(11, 116)
        Me.txtProject.MaxLength = 0
        Me.txtProject.Name = "txtProject"
        Me.txtProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProject.Size = New System.Drawing.Size(344, 22)
        Me.txtProject.TabIndex = 291
        '
        'chkUseInputName
        '
        Me.chkUseInputName.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.chkUseInputName.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseInputName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkUseInputName.ForeColor = System.Drawing.Color.White
        Me.chkUseInputName.Location = New System.Drawing.Point(196, 94)
        Me.chkUseInputName.Name = "chkUseInputName"
        Me.chkUseInputName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseInputName.Size = New System.Drawing.Size(150, 21)
        Me.chkUseInputName.TabIndex = 292
        Me.chkUseInputName.Text = "Use Input Filename"
        Me.chkUseInputName.UseVisualStyleBackColor = False
        '
        'grpExport
        '
        Me.grpExport.Controls.Add(Me.btnDone)
        Me.grpExport.Controls.Add(Me.txtAddPreviewCount)
        Me.grpExport.Controls.Add(Me.lblAddPreview)
        Me.grpExport.Controls.Add(Me.chkAddPreview)
        Me.grpExport.Controls.Add(Me.chkWidescreen)
        Me.grpExport.Controls.Add(Me.lblResolution)
        Me.grpExport.Controls.Add(Me.cmbResolution)
        Me.grpExport.Controls.Add(Me.chkUseInputName)
        Me.grpExport.Controls.Add(Me.txtProject)
        Me.grpExport.Controls.Add(Me.lblProject)
        Me.grpExport.Controls.Add(Me.btnChooseFolder)
        Me.grpExport.Controls.Add(Me.lblFolder)
        Me.grpExport.Controls.Add(Me.txtFolder)
        Me.grpExport.Controls.Add(Me.btnExport)
        Me.grpExport.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grpExport.ForeColor = System.Drawing.Color.White
        Me.grpExport.Location = New System.Drawing.Point(467, 314)
        Me.grpExport.Name = "grpExport"
        Me.grpExport.Size = New System.Drawing.Size(367, 265)
        Me.grpExport.TabIndex = 293
        Me.grpExport.TabStop = False
        Me.grpExport.Text = "Export to PNG Files"
        '
        'btnDone
        '
        Me.btnDone.BackColor = System.Drawing.Color.Silver
        Me.btnDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDone.Location = New System.Drawing.Point(258, 230)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDone.Size = New System.Drawing.Size(69, 24)
        Me.btnDone.TabIndex = 299
        Me.btnDone.TabStop = False
        Me.btnDone.Text = "Done"
        Me.btnDone.UseVisualStyleBackColor = False
        '
        'txtAddPreviewCount
        '
        Me.txtAddPreviewCount.AcceptsReturn = True
        Me.txtAddPreviewCount.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddPreviewCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddPreviewCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddPreviewCount.ForeColor = System.Drawing.Color.Black
        Me.txtAddPreviewCount.Location = New System.Drawing.Point(139, 146)
        Me.txtAddPreviewCount.MaxLength = 0
        Me.txtAddPreviewCount.Name = "txtAddPreviewCount"
        Me.txtAddPreviewCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddPreviewCount.Size = New System.Drawing.Size(39, 22)
        Me.txtAddPreviewCount.TabIndex = 298
        Me.txtAddPreviewCount.Text = "10"
        Me.txtAddPreviewCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAddPreview
        '
        Me.lblAddPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddPreview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddPreview.ForeColor = System.Drawing.Color.White
        Me.lblAddPreview.Location = New System.Drawing.Point(182, 148)
        Me.lblAddPreview.Name = "lblAddPreview"
        Me.lblAddPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddPreview.Size = New System.Drawing.Size(160, 18)
        Me.lblAddPreview.TabIndex = 297
        Me.lblAddPreview.Text = "characters to Filename"
        '
        'chkAddPreview
        '
        Me.chkAddPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.chkAddPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddPreview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkAddPreview.ForeColor = System.Drawing.Color.White
        Me.chkAddPreview.Location = New System.Drawing.Point(57, 147)
        Me.chkAddPreview.Name = "chkAddPreview"
        Me.chkAddPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAddPreview.Size = New System.Drawing.Size(84, 21)
        Me.chkAddPreview.TabIndex = 296
        Me.chkAddPreview.Text = "Add first"
        Me.chkAddPreview.UseVisualStyleBackColor = False
        '
        'chkWidescreen
        '
        Me.chkWidescreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.chkWidescreen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWidescreen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkWidescreen.ForeColor = System.Drawing.Color.White
        Me.chkWidescreen.Location = New System.Drawing.Point(242, 195)
        Me.chkWidescreen.Name = "chkWidescreen"
        Me.chkWidescreen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWidescreen.Size = New System.Drawing.Size(114, 21)
        Me.chkWidescreen.TabIndex = 295
        Me.chkWidescreen.Text = "Widescreen"
        Me.chkWidescreen.UseVisualStyleBackColor = False
        '
        'lblResolution
        '
        Me.lblResolution.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolution.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResolution.ForeColor = System.Drawing.Color.White
        Me.lblResolution.Location = New System.Drawing.Point(12, 172)
        Me.lblResolution.Name = "lblResolution"
        Me.lblResolution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolution.Size = New System.Drawing.Size(108, 18)
        Me.lblResolution.TabIndex = 294
        Me.lblResolution.Text = "Resolution:"
        '
        'cmbResolution
        '
        Me.cmbResolution.BackColor = System.Drawing.SystemColors.Window
        Me.cmbResolution.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResolution.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbResolution.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbResolution.Items.AddRange(New Object() {"SD 480i", "HD 720p", "HD 1080i"})
        Me.cmbResolution.Location = New System.Drawing.Point(12, 193)
        Me.cmbResolution.Name = "cmbResolution"
        Me.cmbResolution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbResolution.Size = New System.Drawing.Size(199, 27)
        Me.cmbResolution.TabIndex = 293
        '
        'btnBackdropChooseColor
        '
        Me.btnBackdropChooseColor.BackColor = System.Drawing.Color.Gray
        Me.btnBackdropChooseColor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackdropChooseColor.ForeColor = System.Drawing.Color.White
        Me.btnBackdropChooseColor.Location = New System.Drawing.Point(291, 138)
        Me.btnBackdropChooseColor.Name = "btnBackdropChooseColor"
        Me.btnBackdropChooseColor.Size = New System.Drawing.Size(82, 24)
        Me.btnBackdropChooseColor.TabIndex = 296
        Me.btnBackdropChooseColor.TabStop = False
        Me.btnBackdropChooseColor.Text = "Choose…"
        Me.btnBackdropChooseColor.UseVisualStyleBackColor = False
        '
        'lblBackdropColorSample
        '
        Me.lblBackdropColorSample.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblBackdropColorSample.ForeColor = System.Drawing.Color.White
        Me.lblBackdropColorSample.Location = New System.Drawing.Point(192, 137)
        Me.lblBackdropColorSample.Name = "lblBackdropColorSample"
        Me.lblBackdropColorSample.Size = New System.Drawing.Size(90, 26)
        Me.lblBackdropColorSample.TabIndex = 295
        '
        'lblBackdropColor
        '
        Me.lblBackdropColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblBackdropColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackdropColor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBackdropColor.ForeColor = System.Drawing.Color.White
        Me.lblBackdropColor.Location = New System.Drawing.Point(26, 141)
        Me.lblBackdropColor.Name = "lblBackdropColor"
        Me.lblBackdropColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackdropColor.Size = New System.Drawing.Size(161, 20)
        Me.lblBackdropColor.TabIndex = 294
        Me.lblBackdropColor.Text = "Text Backdrop Color:"
        Me.lblBackdropColor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBackdropOpacityPrompt
        '
        Me.lblBackdropOpacityPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackdropOpacityPrompt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackdropOpacityPrompt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBackdropOpacityPrompt.Location = New System.Drawing.Point(290, 172)
        Me.lblBackdropOpacityPrompt.Name = "lblBackdropOpacityPrompt"
        Me.lblBackdropOpacityPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackdropOpacityPrompt.Size = New System.Drawing.Size(132, 18)
        Me.lblBackdropOpacityPrompt.TabIndex = 299
        Me.lblBackdropOpacityPrompt.Text = "0-100 % opaque"
        '
        'txtBackdropOpacity
        '
        Me.txtBackdropOpacity.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackdropOpacity.Location = New System.Drawing.Point(192, 167)
        Me.txtBackdropOpacity.Name = "txtBackdropOpacity"
        Me.txtBackdropOpacity.Size = New System.Drawing.Size(90, 26)
        Me.txtBackdropOpacity.TabIndex = 298
        Me.txtBackdropOpacity.Text = "0"
        '
        'lblBackdropOpacity
        '
        Me.lblBackdropOpacity.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblBackdropOpacity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackdropOpacity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBackdropOpacity.ForeColor = System.Drawing.Color.White
        Me.lblBackdropOpacity.Location = New System.Drawing.Point(25, 171)
        Me.lblBackdropOpacity.Name = "lblBackdropOpacity"
        Me.lblBackdropOpacity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackdropOpacity.Size = New System.Drawing.Size(162, 20)
        Me.lblBackdropOpacity.TabIndex = 297
        Me.lblBackdropOpacity.Text = "Text Backdrop Opacity:"
        Me.lblBackdropOpacity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'rolNext
        '
        Me.rolNext.Disabled = 0
        Me.rolNext.Down = 0
        Me.rolNext.Flags = 0
        Me.rolNext.Image = Nothing
        Me.rolNext.Index = 11
        Me.rolNext.Location = New System.Drawing.Point(729, 267)
        Me.rolNext.Name = "rolNext"
        Me.rolNext.Over = 0
        Me.rolNext.RwDownOffsetX = 1
        Me.rolNext.RwDownOffsetY = 1
        Me.rolNext.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolNext.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolNext.RwIconState = 0
        Me.rolNext.RwPath = ""
        Me.rolNext.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolNext.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolNext.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolNext.RwTextMarginX = 3
        Me.rolNext.RwTextMarginY = 3
        Me.rolNext.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolNext.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolNext.Size = New System.Drawing.Size(110, 31)
        Me.rolNext.TabIndex = 289
        Me.rolNext.Title = "Next"
        Me.rolNext.TitleBottom = ""
        Me.rolNext.TitleTop = ""
        Me.rolNext.Value = 0
        '
        'rolPrev
        '
        Me.rolPrev.Disabled = 0
        Me.rolPrev.Down = 0
        Me.rolPrev.Flags = 0
        Me.rolPrev.Image = Nothing
        Me.rolPrev.Index = 10
        Me.rolPrev.Location = New System.Drawing.Point(462, 267)
        Me.rolPrev.Name = "rolPrev"
        Me.rolPrev.Over = 0
        Me.rolPrev.RwDownOffsetX = 1
        Me.rolPrev.RwDownOffsetY = 1
        Me.rolPrev.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolPrev.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolPrev.RwIconState = 0
        Me.rolPrev.RwPath = ""
        Me.rolPrev.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolPrev.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolPrev.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolPrev.RwTextMarginX = 3
        Me.rolPrev.RwTextMarginY = 3
        Me.rolPrev.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolPrev.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolPrev.Size = New System.Drawing.Size(110, 31)
        Me.rolPrev.TabIndex = 288
        Me.rolPrev.Title = "Previous"
        Me.rolPrev.TitleBottom = ""
        Me.rolPrev.TitleTop = ""
        Me.rolPrev.Value = 0
        '
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(880, 622)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBackdropOpacityPrompt)
        Me.Controls.Add(Me.txtBackdropOpacity)
        Me.Controls.Add(Me.lblBackdropOpacity)
        Me.Controls.Add(Me.btnBackdropChooseColor)
        Me.Controls.Add(Me.lblBackdropColorSample)
        Me.Controls.Add(Me.lblBackdropColor)
        Me.Controls.Add(Me.picVideoPreview)
        Me.Controls.Add(Me.grpExport)
        Me.Controls.Add(Me.btnNoImage)
        Me.Controls.Add(Me.btnBgndPath)
        Me.Controls.Add(Me.rolNext)
        Me.Controls.Add(Me.rolPrev)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSlateFontStyle)
        Me.Controls.Add(Me.cboSlateAlignment)
        Me.Controls.Add(Me.lblTextAlignment)
        Me.Controls.Add(Me.pnlSlateAtTop)
        Me.Controls.Add(Me.btnTextChooseColor)
        Me.Controls.Add(Me.lblSlateTextColorSample)
        Me.Controls.Add(Me.lblSlateTextColor)
        Me.Controls.Add(Me.txtSlateFontSize)
        Me.Controls.Add(Me.lblSlateFontSize)
        Me.Controls.Add(Me.lblSlateFontStyle)
        Me.Controls.Add(Me.lblSlateAtTop)
        Me.Controls.Add(Me.btnTextChooseFont)
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.txtSlateFont)
        Me.Controls.Add(Me.lblPngOnly)
        Me.Controls.Add(Me.lblVideoPreview)
        Me.Controls.Add(Me.chkSlateDropshadow)
        Me.Controls.Add(Me.pnlSlateAdvanced)
        Me.Controls.Add(Me.edgT)
        Me.Controls.Add(Me.chkSlateAdvanced)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.edgR)
        Me.Controls.Add(Me.edgB)
        Me.Controls.Add(Me.edgL)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AgendaPrep™ - Preview and Export"
        CType(Me.picVideoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSlateAdvanced.ResumeLayout(False)
        Me.pnlSlateAdvanced.PerformLayout()
        Me.pnlSlateAtTop.ResumeLayout(False)
        Me.pnlSlateAtTop.PerformLayout()
        Me.grpExport.ResumeLayout(False)
        Me.grpExport.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents btnBgndPath As System.Windows.Forms.Button
    Public WithEvents lblPath As System.Windows.Forms.Label
    Public WithEvents txtPath As System.Windows.Forms.TextBox
    Public WithEvents edgT As System.Windows.Forms.Label
    Public WithEvents edgR As System.Windows.Forms.Label
    Public WithEvents edgB As System.Windows.Forms.Label
    Public WithEvents edgL As System.Windows.Forms.Label
    Friend WithEvents btnNoImage As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents picVideoPreview As System.Windows.Forms.PictureBox
    Public WithEvents lblVideoPreview As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Public WithEvents lblPngOnly As System.Windows.Forms.Label
    Public WithEvents chkSlateDropshadow As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSlateAdvanced As System.Windows.Forms.Panel
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents lblSpacing1Prompt As System.Windows.Forms.Label
    Public WithEvents lblMarginYPrompt As System.Windows.Forms.Label
    Public WithEvents lblMarginXPrompt As System.Windows.Forms.Label
    Friend WithEvents txtSlateYSpacing As System.Windows.Forms.TextBox
    Public WithEvents lblSlateYSpacing As System.Windows.Forms.Label
    Friend WithEvents txtSlateFontSize1 As System.Windows.Forms.TextBox
    Public WithEvents lblSlateFontSize1 As System.Windows.Forms.Label
    Friend WithEvents txtSlateYOrigin As System.Windows.Forms.TextBox
    Public WithEvents lblSlateYOrigin As System.Windows.Forms.Label
    Friend WithEvents txtSlateXOrigin As System.Windows.Forms.TextBox
    Public WithEvents lblSlateXOrigin As System.Windows.Forms.Label
    Public WithEvents chkSlateAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents txtSlateFontStyle As System.Windows.Forms.TextBox
    Public WithEvents cboSlateAlignment As System.Windows.Forms.ComboBox
    Public WithEvents lblTextAlignment As System.Windows.Forms.Label
    Friend WithEvents pnlSlateAtTop As System.Windows.Forms.Panel
    Friend WithEvents radSlateTextAtMiddle As System.Windows.Forms.RadioButton
    Friend WithEvents radSlateTextAtBot As System.Windows.Forms.RadioButton
    Friend WithEvents radSlateTextAtTop As System.Windows.Forms.RadioButton
    Friend WithEvents btnTextChooseColor As System.Windows.Forms.Button
    Friend WithEvents lblSlateTextColorSample As System.Windows.Forms.Label
    Public WithEvents lblSlateTextColor As System.Windows.Forms.Label
    Friend WithEvents txtSlateFontSize As System.Windows.Forms.TextBox
    Public WithEvents lblSlateFontSize As System.Windows.Forms.Label
    Public WithEvents lblSlateFontStyle As System.Windows.Forms.Label
    Public WithEvents lblSlateAtTop As System.Windows.Forms.Label
    Friend WithEvents btnTextChooseFont As System.Windows.Forms.Button
    Public WithEvents lblFont As System.Windows.Forms.Label
    Public WithEvents txtSlateFont As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnChooseFolder As System.Windows.Forms.Button
    Public WithEvents lblFolder As System.Windows.Forms.Label
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents rolNext As RolloverControl
    Friend WithEvents rolPrev As RolloverControl
    Public WithEvents lblProject As System.Windows.Forms.Label
    Public WithEvents txtProject As System.Windows.Forms.TextBox
    Public WithEvents chkUseInputName As System.Windows.Forms.CheckBox
    Friend WithEvents grpExport As System.Windows.Forms.GroupBox
    Public WithEvents cmbResolution As System.Windows.Forms.ComboBox
    Public WithEvents lblResolution As System.Windows.Forms.Label
    Public WithEvents chkWidescreen As System.Windows.Forms.CheckBox
    Public WithEvents txtAddPreviewCount As System.Windows.Forms.TextBox
    Public WithEvents lblAddPreview As System.Windows.Forms.Label
    Public WithEvents chkAddPreview As System.Windows.Forms.CheckBox
    Friend WithEvents btnBackdropChooseColor As System.Windows.Forms.Button
    Friend WithEvents lblBackdropColorSample As System.Windows.Forms.Label
    Public WithEvents lblBackdropColor As System.Windows.Forms.Label
    Public WithEvents lblBackdropOpacityPrompt As System.Windows.Forms.Label
    Friend WithEvents txtBackdropOpacity As System.Windows.Forms.TextBox
    Public WithEvents lblBackdropOpacity As System.Windows.Forms.Label
    Public WithEvents btnDone As System.Windows.Forms.Button
End Class

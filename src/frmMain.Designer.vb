Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkFilterHangingItems = New System.Windows.Forms.CheckBox()
		Me.chkFilterReturns = New System.Windows.Forms.CheckBox()
		Me.chkFilterSpaces = New System.Windows.Forms.CheckBox()
		Me.chkFilterItems = New System.Windows.Forms.CheckBox()
		Me.chkFilterAuto = New System.Windows.Forms.CheckBox()
		Me.txtTitleMaxLines = New System.Windows.Forms.TextBox()
		Me.txtTitleCharPerLine = New System.Windows.Forms.TextBox()
		Me.tmrPreview = New System.Windows.Forms.Timer(Me.components)
		Me.sbStatusBar = New System.Windows.Forms.StatusStrip()
		Me._sbStatusBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._sbStatusBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._sbStatusBar_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
		Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
		Me.dlgCommonDialogFont = New System.Windows.Forms.FontDialog()
		Me.dlgCommonDialogPrint = New System.Windows.Forms.PrintDialog()
		Me.lblTextSize = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Image1 = New System.Windows.Forms.PictureBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lblMaxLines = New System.Windows.Forms.Label()
		Me.lblEditFontName = New System.Windows.Forms.Label()
		Me.lblCharPerLine = New System.Windows.Forms.Label()
		Me.lblFilename = New System.Windows.Forms.Label()
		Me.imgTabFilter = New System.Windows.Forms.PictureBox()
		Me.imgTabText = New System.Windows.Forms.PictureBox()
		Me.imgTabJustify = New System.Windows.Forms.PictureBox()
		Me.Image3 = New System.Windows.Forms.PictureBox()
		Me.Image4 = New System.Windows.Forms.PictureBox()
		Me.imgLogo = New System.Windows.Forms.PictureBox()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileBar0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileBar1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFilePageSetup = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFilePrintPreview = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileBar3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileBar5 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditBar0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditBar1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewToolbar = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewStatusBar = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewBar0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewOptions = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewWebBrowser = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsFont = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpBuy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpActivate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpSearchForHelpOn = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpBar0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
		Me.lblVersion = New System.Windows.Forms.Label()
		Me.pnlCtrlRight = New System.Windows.Forms.Panel()
		Me.rolSizeDown = New AgendaPrep.RolloverControl()
		Me.rolSizeUp = New AgendaPrep.RolloverControl()
		Me.rolNext = New AgendaPrep.RolloverControl()
		Me.rolPrev = New AgendaPrep.RolloverControl()
		Me.rolRight = New AgendaPrep.RolloverControl()
		Me.rolReset = New AgendaPrep.RolloverControl()
		Me.rolCenter = New AgendaPrep.RolloverControl()
		Me.rolLeft = New AgendaPrep.RolloverControl()
		Me.rolApply = New AgendaPrep.RolloverControl()
		Me.pnlBotRight = New System.Windows.Forms.Panel()
		Me.rolExport = New AgendaPrep.RolloverControl()
		Me.rolSaveAs = New AgendaPrep.RolloverControl()
		Me.rolSave = New AgendaPrep.RolloverControl()
		Me.rolOpen = New AgendaPrep.RolloverControl()
		Me.rolNew = New AgendaPrep.RolloverControl()
		Me.ctlEdit1 = New AgendaPrep.ctlEdit()
		Me.sbStatusBar.SuspendLayout()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgTabFilter, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgTabText, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgTabJustify, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		Me.pnlCtrlRight.SuspendLayout()
		Me.pnlBotRight.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkFilterHangingItems
		'
		Me.chkFilterHangingItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.chkFilterHangingItems.Checked = True
		Me.chkFilterHangingItems.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterHangingItems.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFilterHangingItems.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.chkFilterHangingItems.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFilterHangingItems.ForeColor = System.Drawing.Color.White
		Me.chkFilterHangingItems.Location = New System.Drawing.Point(36, 135)
		Me.chkFilterHangingItems.Name = "chkFilterHangingItems"
		Me.chkFilterHangingItems.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFilterHangingItems.Size = New System.Drawing.Size(166, 23)
		Me.chkFilterHangingItems.TabIndex = 22
		Me.chkFilterHangingItems.TabStop = False
		Me.chkFilterHangingItems.Text = "Hanging Indent Items"
		Me.chkFilterHangingItems.UseVisualStyleBackColor = False
		'
		'chkFilterReturns
		'
		Me.chkFilterReturns.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.chkFilterReturns.Checked = True
		Me.chkFilterReturns.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterReturns.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFilterReturns.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.chkFilterReturns.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFilterReturns.ForeColor = System.Drawing.Color.White
		Me.chkFilterReturns.Location = New System.Drawing.Point(17, 65)
		Me.chkFilterReturns.Name = "chkFilterReturns"
		Me.chkFilterReturns.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFilterReturns.Size = New System.Drawing.Size(190, 23)
		Me.chkFilterReturns.TabIndex = 14
		Me.chkFilterReturns.TabStop = False
		Me.chkFilterReturns.Text = "Remove Extra Returns"
		Me.chkFilterReturns.UseVisualStyleBackColor = False
		'
		'chkFilterSpaces
		'
		Me.chkFilterSpaces.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.chkFilterSpaces.Checked = True
		Me.chkFilterSpaces.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterSpaces.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFilterSpaces.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.chkFilterSpaces.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFilterSpaces.ForeColor = System.Drawing.Color.White
		Me.chkFilterSpaces.Location = New System.Drawing.Point(17, 88)
		Me.chkFilterSpaces.Name = "chkFilterSpaces"
		Me.chkFilterSpaces.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFilterSpaces.Size = New System.Drawing.Size(185, 23)
		Me.chkFilterSpaces.TabIndex = 13
		Me.chkFilterSpaces.TabStop = False
		Me.chkFilterSpaces.Text = "Remove Multiple Spaces"
		Me.chkFilterSpaces.UseVisualStyleBackColor = False
		'
		'chkFilterItems
		'
		Me.chkFilterItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.chkFilterItems.Checked = True
		Me.chkFilterItems.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterItems.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFilterItems.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.chkFilterItems.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFilterItems.ForeColor = System.Drawing.Color.White
		Me.chkFilterItems.Location = New System.Drawing.Point(17, 112)
		Me.chkFilterItems.Name = "chkFilterItems"
		Me.chkFilterItems.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFilterItems.Size = New System.Drawing.Size(190, 23)
		Me.chkFilterItems.TabIndex = 11
		Me.chkFilterItems.TabStop = False
		Me.chkFilterItems.Text = "Break Out Items ""1."" "" A."""
		Me.chkFilterItems.UseVisualStyleBackColor = False
		'
		'chkFilterAuto
		'
		Me.chkFilterAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.chkFilterAuto.Checked = True
		Me.chkFilterAuto.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterAuto.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFilterAuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.chkFilterAuto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFilterAuto.ForeColor = System.Drawing.Color.White
		Me.chkFilterAuto.Location = New System.Drawing.Point(17, 42)
		Me.chkFilterAuto.Name = "chkFilterAuto"
		Me.chkFilterAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFilterAuto.Size = New System.Drawing.Size(186, 23)
		Me.chkFilterAuto.TabIndex = 10
		Me.chkFilterAuto.TabStop = False
		Me.chkFilterAuto.Text = "Filter Automatically"
		Me.chkFilterAuto.UseVisualStyleBackColor = False
		'
		'txtTitleMaxLines
		'
		Me.txtTitleMaxLines.AcceptsReturn = True
		Me.txtTitleMaxLines.BackColor = System.Drawing.SystemColors.Window
		Me.txtTitleMaxLines.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTitleMaxLines.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTitleMaxLines.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTitleMaxLines.Location = New System.Drawing.Point(135, 328)
		Me.txtTitleMaxLines.MaxLength = 0
		Me.txtTitleMaxLines.Name = "txtTitleMaxLines"
		Me.txtTitleMaxLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTitleMaxLines.Size = New System.Drawing.Size(29, 22)
		Me.txtTitleMaxLines.TabIndex = 2
		Me.txtTitleMaxLines.Text = "6"
		Me.txtTitleMaxLines.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTitleCharPerLine
		'
		Me.txtTitleCharPerLine.AcceptsReturn = True
		Me.txtTitleCharPerLine.BackColor = System.Drawing.SystemColors.Window
		Me.txtTitleCharPerLine.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTitleCharPerLine.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTitleCharPerLine.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTitleCharPerLine.Location = New System.Drawing.Point(135, 306)
		Me.txtTitleCharPerLine.MaxLength = 0
		Me.txtTitleCharPerLine.Name = "txtTitleCharPerLine"
		Me.txtTitleCharPerLine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTitleCharPerLine.Size = New System.Drawing.Size(29, 22)
		Me.txtTitleCharPerLine.TabIndex = 1
		Me.txtTitleCharPerLine.Text = "55"
		Me.txtTitleCharPerLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'sbStatusBar
		'
		Me.sbStatusBar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbStatusBar_Panel1, Me._sbStatusBar_Panel2, Me._sbStatusBar_Panel3})
		Me.sbStatusBar.Location = New System.Drawing.Point(0, 813)
		Me.sbStatusBar.Name = "sbStatusBar"
		Me.sbStatusBar.Size = New System.Drawing.Size(1016, 22)
		Me.sbStatusBar.TabIndex = 6
		Me.sbStatusBar.Visible = False
		'
		'_sbStatusBar_Panel1
		'
		Me._sbStatusBar_Panel1.AutoSize = False
		Me._sbStatusBar_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
			Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
			Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._sbStatusBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._sbStatusBar_Panel1.Name = "_sbStatusBar_Panel1"
		Me._sbStatusBar_Panel1.Size = New System.Drawing.Size(905, 22)
		Me._sbStatusBar_Panel1.Spring = True
		Me._sbStatusBar_Panel1.Text = "Status"
		Me._sbStatusBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_sbStatusBar_Panel2
		'
		Me._sbStatusBar_Panel2.AutoSize = False
		Me._sbStatusBar_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
			Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
			Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._sbStatusBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel2.Margin = New System.Windows.Forms.Padding(0)
		Me._sbStatusBar_Panel2.Name = "_sbStatusBar_Panel2"
		Me._sbStatusBar_Panel2.Size = New System.Drawing.Size(96, 22)
		Me._sbStatusBar_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_sbStatusBar_Panel3
		'
		Me._sbStatusBar_Panel3.AutoSize = False
		Me._sbStatusBar_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
			Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
			Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._sbStatusBar_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel3.Margin = New System.Windows.Forms.Padding(0)
		Me._sbStatusBar_Panel3.Name = "_sbStatusBar_Panel3"
		Me._sbStatusBar_Panel3.Size = New System.Drawing.Size(96, 18)
		Me._sbStatusBar_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'dlgCommonDialogFont
		'
		Me.dlgCommonDialogFont.Color = System.Drawing.SystemColors.ControlText
		'
		'lblTextSize
		'
		Me.lblTextSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.lblTextSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextSize.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.lblTextSize.ForeColor = System.Drawing.Color.White
		Me.lblTextSize.Location = New System.Drawing.Point(9, 376)
		Me.lblTextSize.Name = "lblTextSize"
		Me.lblTextSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextSize.Size = New System.Drawing.Size(84, 21)
		Me.lblTextSize.TabIndex = 37
		Me.lblTextSize.Tag = "Application Title"
		Me.lblTextSize.Text = "Text Size"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.Label5.ForeColor = System.Drawing.Color.White
		Me.Label5.Location = New System.Drawing.Point(7, 184)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(141, 22)
		Me.Label5.TabIndex = 36
		Me.Label5.Tag = "Application Title"
		Me.Label5.Text = "Justify Selection"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.Label4.ForeColor = System.Drawing.Color.White
		Me.Label4.Location = New System.Drawing.Point(6, 275)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(106, 22)
		Me.Label4.TabIndex = 35
		Me.Label4.Tag = "Application Title"
		Me.Label4.Text = "CG Settings"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(6, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(88, 21)
		Me.Label2.TabIndex = 30
		Me.Label2.Text = "Text Filter"
		'
		'Image1
		'
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Enabled = False
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(52, -1)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(128, 109)
		Me.Image1.TabIndex = 50
		Me.Image1.TabStop = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(38, 124)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(158, 13)
		Me.Label1.TabIndex = 21
		Me.Label1.Tag = "Application Title"
		Me.Label1.Text = "© 2007-2018 JALTELIN"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblMaxLines
		'
		Me.lblMaxLines.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.lblMaxLines.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMaxLines.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMaxLines.ForeColor = System.Drawing.Color.White
		Me.lblMaxLines.Location = New System.Drawing.Point(43, 331)
		Me.lblMaxLines.Name = "lblMaxLines"
		Me.lblMaxLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMaxLines.Size = New System.Drawing.Size(84, 21)
		Me.lblMaxLines.TabIndex = 20
		Me.lblMaxLines.Text = "Max Lines:"
		Me.lblMaxLines.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblEditFontName
		'
		Me.lblEditFontName.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.lblEditFontName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEditFontName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEditFontName.ForeColor = System.Drawing.Color.White
		Me.lblEditFontName.Location = New System.Drawing.Point(44, 405)
		Me.lblEditFontName.Name = "lblEditFontName"
		Me.lblEditFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEditFontName.Size = New System.Drawing.Size(168, 21)
		Me.lblEditFontName.TabIndex = 19
		Me.lblEditFontName.Tag = "Application Title"
		Me.lblEditFontName.Text = "Lucida Console 10"
		'
		'lblCharPerLine
		'
		Me.lblCharPerLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.lblCharPerLine.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCharPerLine.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCharPerLine.ForeColor = System.Drawing.Color.White
		Me.lblCharPerLine.Location = New System.Drawing.Point(24, 307)
		Me.lblCharPerLine.Name = "lblCharPerLine"
		Me.lblCharPerLine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCharPerLine.Size = New System.Drawing.Size(103, 21)
		Me.lblCharPerLine.TabIndex = 16
		Me.lblCharPerLine.Text = "Char Per Line:"
		Me.lblCharPerLine.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFilename
		'
		Me.lblFilename.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.lblFilename.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilename.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.lblFilename.ForeColor = System.Drawing.Color.White
		Me.lblFilename.Location = New System.Drawing.Point(14, 70)
		Me.lblFilename.Name = "lblFilename"
		Me.lblFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilename.Size = New System.Drawing.Size(432, 24)
		Me.lblFilename.TabIndex = 8
		Me.lblFilename.Text = "Edit Text"
		'
		'imgTabFilter
		'
		Me.imgTabFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgTabFilter.Enabled = False
		Me.imgTabFilter.Image = CType(resources.GetObject("imgTabFilter.Image"), System.Drawing.Image)
		Me.imgTabFilter.Location = New System.Drawing.Point(1, 6)
		Me.imgTabFilter.Name = "imgTabFilter"
		Me.imgTabFilter.Size = New System.Drawing.Size(212, 161)
		Me.imgTabFilter.TabIndex = 58
		Me.imgTabFilter.TabStop = False
		'
		'imgTabText
		'
		Me.imgTabText.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgTabText.Enabled = False
		Me.imgTabText.Image = CType(resources.GetObject("imgTabText.Image"), System.Drawing.Image)
		Me.imgTabText.Location = New System.Drawing.Point(7, 64)
		Me.imgTabText.Name = "imgTabText"
		Me.imgTabText.Size = New System.Drawing.Size(564, 645)
		Me.imgTabText.TabIndex = 59
		Me.imgTabText.TabStop = False
		Me.imgTabText.Visible = False
		'
		'imgTabJustify
		'
		Me.imgTabJustify.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgTabJustify.Enabled = False
		Me.imgTabJustify.Image = CType(resources.GetObject("imgTabJustify.Image"), System.Drawing.Image)
		Me.imgTabJustify.Location = New System.Drawing.Point(1, 176)
		Me.imgTabJustify.Name = "imgTabJustify"
		Me.imgTabJustify.Size = New System.Drawing.Size(212, 79)
		Me.imgTabJustify.TabIndex = 64
		Me.imgTabJustify.TabStop = False
		'
		'Image3
		'
		Me.Image3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image3.Enabled = False
		Me.Image3.Image = CType(resources.GetObject("Image3.Image"), System.Drawing.Image)
		Me.Image3.Location = New System.Drawing.Point(1, 264)
		Me.Image3.Name = "Image3"
		Me.Image3.Size = New System.Drawing.Size(212, 95)
		Me.Image3.TabIndex = 65
		Me.Image3.TabStop = False
		'
		'Image4
		'
		Me.Image4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image4.Enabled = False
		Me.Image4.Image = CType(resources.GetObject("Image4.Image"), System.Drawing.Image)
		Me.Image4.Location = New System.Drawing.Point(2, 369)
		Me.Image4.Name = "Image4"
		Me.Image4.Size = New System.Drawing.Size(212, 65)
		Me.Image4.TabIndex = 66
		Me.Image4.TabStop = False
		'
		'imgLogo
		'
		Me.imgLogo.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgLogo.Image = CType(resources.GetObject("imgLogo.Image"), System.Drawing.Image)
		Me.imgLogo.Location = New System.Drawing.Point(649, 32)
		Me.imgLogo.Name = "imgLogo"
		Me.imgLogo.Size = New System.Drawing.Size(150, 20)
		Me.imgLogo.TabIndex = 69
		Me.imgLogo.TabStop = False
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuTools, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(806, 24)
		Me.MainMenu1.TabIndex = 70
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuFileBar0, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileBar1, Me.mnuFilePageSetup, Me.mnuFilePrintPreview, Me.mnuFilePrint, Me.mnuFileBar3, Me.mnuFileExport, Me.mnuFileBar5, Me.mnuFileExit})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(37, 20)
		Me.mnuFile.Text = "&File"
		'
		'mnuFileNew
		'
		Me.mnuFileNew.Name = "mnuFileNew"
		Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
		Me.mnuFileNew.Size = New System.Drawing.Size(239, 22)
		Me.mnuFileNew.Text = "&New"
		'
		'mnuFileOpen
		'
		Me.mnuFileOpen.Name = "mnuFileOpen"
		Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
		Me.mnuFileOpen.Size = New System.Drawing.Size(239, 22)
		Me.mnuFileOpen.Text = "&Open..."
		'
		'mnuFileClose
		'
		Me.mnuFileClose.Name = "mnuFileClose"
		Me.mnuFileClose.Size = New System.Drawing.Size(239, 22)
		Me.mnuFileClose.Text = "&Close"
		'
		'mnuFileBar0
		'
		Me.mnuFileBar0.Name = "mnuFileBar0"
		Me.mnuFileBar0.Size = New System.Drawing.Size(236, 6)
		'
		'mnuFileSave
		'
		Me.mnuFileSave.Name = "mnuFileSave"
		Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
		Me.mnuFileSave.Size = New System.Drawing.Size(239, 22)
		Me.mnuFileSave.Text = "&Save"
		'
		'mnuFileSaveAs
		'
		Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
		Me.mnuFileSaveAs.Size = New System.Drawing.Size(239, 22)
		Me.mnuFileSaveAs.Text = "Save &As..."
		'
		'mnuFileBar1
		'
		Me.mnuFileBar1.Name = "mnuFileBar1"
		Me.mnuFileBar1.Size = New System.Drawing.Size(236, 6)
		'
		'mnuFilePageSetup
		'
		Me.mnuFilePageSetup.Enabled = False
		Me.mnuFilePageSetup.Name = "mnuFilePageSetup"
		Me.mnuFilePageSetup.Size = New System.Drawing.Size(239, 22)
		Me.mnuFilePageSetup.Text = "Page Set&up..."
		'
		'mnuFilePrintPreview
		'
		Me.mnuFilePrintPreview.Enabled = False
		Me.mnuFilePrintPreview.Name = "mnuFilePrintPreview"
		Me.mnuFilePrintPreview.Size = New System.Drawing.Size(239, 22)
		Me.mnuFilePrintPreview.Text = "Print Pre&view"
		'
		'mnuFilePrint
		'
		Me.mnuFilePrint.Enabled = False
		Me.mnuFilePrint.Name = "mnuFilePrint"
		Me.mnuFilePrint.Size = New System.Drawing.Size(239, 22)
		Me.mnuFilePrint.Text = "&Print..."
		'
		'mnuFileBar3
		'
		Me.mnuFileBar3.Name = "mnuFileBar3"
		Me.mnuFileBar3.Size = New System.Drawing.Size(236, 6)
		'
		'mnuFileExport
		'
		Me.mnuFileExport.Name = "mnuFileExport"
		Me.mnuFileExport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
		Me.mnuFileExport.Size = New System.Drawing.Size(239, 22)
		Me.mnuFileExport.Text = "Export to IxsaRo™"
		Me.mnuFileExport.Visible = False
		'
		'mnuFileBar5
		'
		Me.mnuFileBar5.Name = "mnuFileBar5"
		Me.mnuFileBar5.Size = New System.Drawing.Size(236, 6)
		Me.mnuFileBar5.Visible = False
		'
		'mnuFileExit
		'
		Me.mnuFileExit.Name = "mnuFileExit"
		Me.mnuFileExit.Size = New System.Drawing.Size(239, 22)
		Me.mnuFileExit.Text = "E&xit"
		'
		'mnuEdit
		'
		Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.mnuEditBar0, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditBar1, Me.mnuEditSelectAll})
		Me.mnuEdit.Name = "mnuEdit"
		Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
		Me.mnuEdit.Text = "&Edit"
		'
		'mnuEditUndo
		'
		Me.mnuEditUndo.Name = "mnuEditUndo"
		Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
		Me.mnuEditUndo.Size = New System.Drawing.Size(164, 22)
		Me.mnuEditUndo.Text = "&Undo"
		'
		'mnuEditBar0
		'
		Me.mnuEditBar0.Name = "mnuEditBar0"
		Me.mnuEditBar0.Size = New System.Drawing.Size(161, 6)
		'
		'mnuEditCut
		'
		Me.mnuEditCut.Name = "mnuEditCut"
		Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me.mnuEditCut.Size = New System.Drawing.Size(164, 22)
		Me.mnuEditCut.Text = "Cu&t"
		'
		'mnuEditCopy
		'
		Me.mnuEditCopy.Name = "mnuEditCopy"
		Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mnuEditCopy.Size = New System.Drawing.Size(164, 22)
		Me.mnuEditCopy.Text = "&Copy"
		'
		'mnuEditPaste
		'
		Me.mnuEditPaste.Name = "mnuEditPaste"
		Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me.mnuEditPaste.Size = New System.Drawing.Size(164, 22)
		Me.mnuEditPaste.Text = "&Paste"
		'
		'mnuEditBar1
		'
		Me.mnuEditBar1.Name = "mnuEditBar1"
		Me.mnuEditBar1.Size = New System.Drawing.Size(161, 6)
		'
		'mnuEditSelectAll
		'
		Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
		Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
		Me.mnuEditSelectAll.Size = New System.Drawing.Size(164, 22)
		Me.mnuEditSelectAll.Text = "Select &All"
		'
		'mnuView
		'
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewToolbar, Me.mnuViewStatusBar, Me.mnuViewBar0, Me.mnuViewRefresh, Me.mnuViewOptions, Me.mnuViewWebBrowser})
		Me.mnuView.Enabled = False
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Size = New System.Drawing.Size(44, 20)
		Me.mnuView.Text = "&View"
		Me.mnuView.Visible = False
		'
		'mnuViewToolbar
		'
		Me.mnuViewToolbar.Checked = True
		Me.mnuViewToolbar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuViewToolbar.Name = "mnuViewToolbar"
		Me.mnuViewToolbar.Size = New System.Drawing.Size(143, 22)
		Me.mnuViewToolbar.Text = "&Toolbar"
		'
		'mnuViewStatusBar
		'
		Me.mnuViewStatusBar.Checked = True
		Me.mnuViewStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuViewStatusBar.Name = "mnuViewStatusBar"
		Me.mnuViewStatusBar.Size = New System.Drawing.Size(143, 22)
		Me.mnuViewStatusBar.Text = "Status &Bar"
		'
		'mnuViewBar0
		'
		Me.mnuViewBar0.Name = "mnuViewBar0"
		Me.mnuViewBar0.Size = New System.Drawing.Size(140, 6)
		'
		'mnuViewRefresh
		'
		Me.mnuViewRefresh.Name = "mnuViewRefresh"
		Me.mnuViewRefresh.Size = New System.Drawing.Size(143, 22)
		Me.mnuViewRefresh.Text = "&Refresh"
		'
		'mnuViewOptions
		'
		Me.mnuViewOptions.Name = "mnuViewOptions"
		Me.mnuViewOptions.Size = New System.Drawing.Size(143, 22)
		Me.mnuViewOptions.Text = "&Options..."
		'
		'mnuViewWebBrowser
		'
		Me.mnuViewWebBrowser.Name = "mnuViewWebBrowser"
		Me.mnuViewWebBrowser.Size = New System.Drawing.Size(143, 22)
		Me.mnuViewWebBrowser.Text = "&Web Browser"
		'
		'mnuTools
		'
		Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsOptions, Me.mnuToolsFont})
		Me.mnuTools.Name = "mnuTools"
		Me.mnuTools.Size = New System.Drawing.Size(48, 20)
		Me.mnuTools.Text = "&Tools"
		Me.mnuTools.Visible = False
		'
		'mnuToolsOptions
		'
		Me.mnuToolsOptions.Name = "mnuToolsOptions"
		Me.mnuToolsOptions.Size = New System.Drawing.Size(125, 22)
		Me.mnuToolsOptions.Text = "&Options..."
		'
		'mnuToolsFont
		'
		Me.mnuToolsFont.Name = "mnuToolsFont"
		Me.mnuToolsFont.Size = New System.Drawing.Size(125, 22)
		Me.mnuToolsFont.Text = "Font"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpBuy, Me.mnuHelpActivate, Me.mnuHelpContents, Me.mnuHelpSearchForHelpOn, Me.mnuHelpBar0, Me.mnuHelpAbout})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
		Me.mnuHelp.Text = "&Help"
		'
		'mnuHelpBuy
		'
		Me.mnuHelpBuy.Name = "mnuHelpBuy"
		Me.mnuHelpBuy.Size = New System.Drawing.Size(208, 22)
		Me.mnuHelpBuy.Text = "Buy AgendaPrep™ Now…"
		'
		'mnuHelpActivate
		'
		Me.mnuHelpActivate.Name = "mnuHelpActivate"
		Me.mnuHelpActivate.Size = New System.Drawing.Size(208, 22)
		Me.mnuHelpActivate.Text = "Activate AgendaPrep™…"
		'
		'mnuHelpContents
		'
		Me.mnuHelpContents.Name = "mnuHelpContents"
		Me.mnuHelpContents.Size = New System.Drawing.Size(208, 22)
		Me.mnuHelpContents.Text = "AgendaPrep™ Help"
		'
		'mnuHelpSearchForHelpOn
		'
		Me.mnuHelpSearchForHelpOn.Name = "mnuHelpSearchForHelpOn"
		Me.mnuHelpSearchForHelpOn.Size = New System.Drawing.Size(208, 22)
		Me.mnuHelpSearchForHelpOn.Text = "&Search For Help On..."
		Me.mnuHelpSearchForHelpOn.Visible = False
		'
		'mnuHelpBar0
		'
		Me.mnuHelpBar0.Name = "mnuHelpBar0"
		Me.mnuHelpBar0.Size = New System.Drawing.Size(205, 6)
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Name = "mnuHelpAbout"
		Me.mnuHelpAbout.Size = New System.Drawing.Size(208, 22)
		Me.mnuHelpAbout.Text = "&About AgendaPrep™"
		'
		'lblVersion
		'
		Me.lblVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.ForeColor = System.Drawing.Color.White
		Me.lblVersion.Location = New System.Drawing.Point(57, 109)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVersion.Size = New System.Drawing.Size(119, 19)
		Me.lblVersion.TabIndex = 132
		Me.lblVersion.Tag = "Version"
		Me.lblVersion.Text = "Version"
		Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'pnlCtrlRight
		'
		Me.pnlCtrlRight.Controls.Add(Me.rolSizeDown)
		Me.pnlCtrlRight.Controls.Add(Me.rolSizeUp)
		Me.pnlCtrlRight.Controls.Add(Me.rolNext)
		Me.pnlCtrlRight.Controls.Add(Me.rolPrev)
		Me.pnlCtrlRight.Controls.Add(Me.rolRight)
		Me.pnlCtrlRight.Controls.Add(Me.rolReset)
		Me.pnlCtrlRight.Controls.Add(Me.rolCenter)
		Me.pnlCtrlRight.Controls.Add(Me.rolLeft)
		Me.pnlCtrlRight.Controls.Add(Me.rolApply)
		Me.pnlCtrlRight.Controls.Add(Me.chkFilterHangingItems)
		Me.pnlCtrlRight.Controls.Add(Me.chkFilterReturns)
		Me.pnlCtrlRight.Controls.Add(Me.chkFilterSpaces)
		Me.pnlCtrlRight.Controls.Add(Me.chkFilterItems)
		Me.pnlCtrlRight.Controls.Add(Me.chkFilterAuto)
		Me.pnlCtrlRight.Controls.Add(Me.txtTitleMaxLines)
		Me.pnlCtrlRight.Controls.Add(Me.txtTitleCharPerLine)
		Me.pnlCtrlRight.Controls.Add(Me.lblTextSize)
		Me.pnlCtrlRight.Controls.Add(Me.Label5)
		Me.pnlCtrlRight.Controls.Add(Me.Label4)
		Me.pnlCtrlRight.Controls.Add(Me.Label2)
		Me.pnlCtrlRight.Controls.Add(Me.lblMaxLines)
		Me.pnlCtrlRight.Controls.Add(Me.lblEditFontName)
		Me.pnlCtrlRight.Controls.Add(Me.lblCharPerLine)
		Me.pnlCtrlRight.Controls.Add(Me.imgTabFilter)
		Me.pnlCtrlRight.Controls.Add(Me.imgTabJustify)
		Me.pnlCtrlRight.Controls.Add(Me.Image3)
		Me.pnlCtrlRight.Controls.Add(Me.Image4)
		Me.pnlCtrlRight.Location = New System.Drawing.Point(576, 56)
		Me.pnlCtrlRight.Name = "pnlCtrlRight"
		Me.pnlCtrlRight.Size = New System.Drawing.Size(221, 521)
		Me.pnlCtrlRight.TabIndex = 133
		'
		'rolSizeDown
		'
		Me.rolSizeDown.Disabled = 0
		Me.rolSizeDown.Down = 0
		Me.rolSizeDown.Flags = 0
		Me.rolSizeDown.Image = Nothing
		Me.rolSizeDown.Index = 6
		Me.rolSizeDown.Location = New System.Drawing.Point(22, 414)
		Me.rolSizeDown.Name = "rolSizeDown"
		Me.rolSizeDown.Over = 0
		Me.rolSizeDown.RwDownOffsetX = 1
		Me.rolSizeDown.RwDownOffsetY = 1
		Me.rolSizeDown.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolSizeDown.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolSizeDown.RwIconState = 0
		Me.rolSizeDown.RwPath = ""
		Me.rolSizeDown.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolSizeDown.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolSizeDown.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolSizeDown.RwTextMarginX = 3
		Me.rolSizeDown.RwTextMarginY = 3
		Me.rolSizeDown.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSizeDown.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSizeDown.Size = New System.Drawing.Size(15, 16)
		Me.rolSizeDown.TabIndex = 133
		Me.rolSizeDown.Title = ""
		Me.rolSizeDown.TitleBottom = ""
		Me.rolSizeDown.TitleTop = ""
		Me.rolSizeDown.Value = 0
		'
		'rolSizeUp
		'
		Me.rolSizeUp.Disabled = 0
		Me.rolSizeUp.Down = 0
		Me.rolSizeUp.Flags = 0
		Me.rolSizeUp.Image = Nothing
		Me.rolSizeUp.Index = 6
		Me.rolSizeUp.Location = New System.Drawing.Point(22, 398)
		Me.rolSizeUp.Name = "rolSizeUp"
		Me.rolSizeUp.Over = 0
		Me.rolSizeUp.RwDownOffsetX = 1
		Me.rolSizeUp.RwDownOffsetY = 1
		Me.rolSizeUp.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolSizeUp.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolSizeUp.RwIconState = 0
		Me.rolSizeUp.RwPath = ""
		Me.rolSizeUp.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolSizeUp.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolSizeUp.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolSizeUp.RwTextMarginX = 3
		Me.rolSizeUp.RwTextMarginY = 3
		Me.rolSizeUp.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSizeUp.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSizeUp.Size = New System.Drawing.Size(15, 15)
		Me.rolSizeUp.TabIndex = 132
		Me.rolSizeUp.Title = ""
		Me.rolSizeUp.TitleBottom = ""
		Me.rolSizeUp.TitleTop = ""
		Me.rolSizeUp.Value = 0
		'
		'rolNext
		'
		Me.rolNext.Disabled = 0
		Me.rolNext.Down = 0
		Me.rolNext.Flags = 0
		Me.rolNext.Image = Nothing
		Me.rolNext.Index = 11
		Me.rolNext.Location = New System.Drawing.Point(3, 482)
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
		Me.rolNext.Size = New System.Drawing.Size(208, 29)
		Me.rolNext.TabIndex = 131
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
		Me.rolPrev.Location = New System.Drawing.Point(2, 447)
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
		Me.rolPrev.Size = New System.Drawing.Size(208, 29)
		Me.rolPrev.TabIndex = 130
		Me.rolPrev.Title = "Previous"
		Me.rolPrev.TitleBottom = ""
		Me.rolPrev.TitleTop = ""
		Me.rolPrev.Value = 0
		'
		'rolRight
		'
		Me.rolRight.Disabled = 0
		Me.rolRight.Down = 0
		Me.rolRight.Flags = 0
		Me.rolRight.Image = Nothing
		Me.rolRight.Index = 8
		Me.rolRight.Location = New System.Drawing.Point(142, 220)
		Me.rolRight.Name = "rolRight"
		Me.rolRight.Over = 0
		Me.rolRight.RwDownOffsetX = 1
		Me.rolRight.RwDownOffsetY = 1
		Me.rolRight.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolRight.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolRight.RwIconState = 0
		Me.rolRight.RwPath = ""
		Me.rolRight.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolRight.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolRight.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolRight.RwTextMarginX = 3
		Me.rolRight.RwTextMarginY = 3
		Me.rolRight.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolRight.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolRight.Size = New System.Drawing.Size(63, 27)
		Me.rolRight.TabIndex = 129
		Me.rolRight.Title = "Right"
		Me.rolRight.TitleBottom = ""
		Me.rolRight.TitleTop = ""
		Me.rolRight.Value = 0
		'
		'rolReset
		'
		Me.rolReset.Disabled = 0
		Me.rolReset.Down = 0
		Me.rolReset.Flags = 0
		Me.rolReset.Image = Nothing
		Me.rolReset.Index = 9
		Me.rolReset.Location = New System.Drawing.Point(109, 366)
		Me.rolReset.Name = "rolReset"
		Me.rolReset.Over = 0
		Me.rolReset.RwDownOffsetX = 1
		Me.rolReset.RwDownOffsetY = 1
		Me.rolReset.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolReset.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolReset.RwIconState = 0
		Me.rolReset.RwPath = ""
		Me.rolReset.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolReset.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolReset.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolReset.RwTextMarginX = 3
		Me.rolReset.RwTextMarginY = 3
		Me.rolReset.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolReset.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolReset.Size = New System.Drawing.Size(99, 29)
		Me.rolReset.TabIndex = 128
		Me.rolReset.Title = "Reset"
		Me.rolReset.TitleBottom = ""
		Me.rolReset.TitleTop = ""
		Me.rolReset.Value = 0
		'
		'rolCenter
		'
		Me.rolCenter.Disabled = 0
		Me.rolCenter.Down = 0
		Me.rolCenter.Flags = 0
		Me.rolCenter.Image = Nothing
		Me.rolCenter.Index = 7
		Me.rolCenter.Location = New System.Drawing.Point(75, 220)
		Me.rolCenter.Name = "rolCenter"
		Me.rolCenter.Over = 0
		Me.rolCenter.RwDownOffsetX = 1
		Me.rolCenter.RwDownOffsetY = 1
		Me.rolCenter.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolCenter.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolCenter.RwIconState = 0
		Me.rolCenter.RwPath = ""
		Me.rolCenter.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolCenter.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolCenter.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolCenter.RwTextMarginX = 3
		Me.rolCenter.RwTextMarginY = 3
		Me.rolCenter.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolCenter.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolCenter.Size = New System.Drawing.Size(63, 27)
		Me.rolCenter.TabIndex = 127
		Me.rolCenter.Title = "Center"
		Me.rolCenter.TitleBottom = ""
		Me.rolCenter.TitleTop = ""
		Me.rolCenter.Value = 0
		'
		'rolLeft
		'
		Me.rolLeft.Disabled = 0
		Me.rolLeft.Down = 0
		Me.rolLeft.Flags = 0
		Me.rolLeft.Image = Nothing
		Me.rolLeft.Index = 6
		Me.rolLeft.Location = New System.Drawing.Point(8, 220)
		Me.rolLeft.Name = "rolLeft"
		Me.rolLeft.Over = 0
		Me.rolLeft.RwDownOffsetX = 1
		Me.rolLeft.RwDownOffsetY = 1
		Me.rolLeft.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolLeft.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolLeft.RwIconState = 0
		Me.rolLeft.RwPath = ""
		Me.rolLeft.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolLeft.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolLeft.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolLeft.RwTextMarginX = 3
		Me.rolLeft.RwTextMarginY = 3
		Me.rolLeft.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolLeft.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolLeft.Size = New System.Drawing.Size(63, 27)
		Me.rolLeft.TabIndex = 126
		Me.rolLeft.Title = "Left"
		Me.rolLeft.TitleBottom = ""
		Me.rolLeft.TitleTop = ""
		Me.rolLeft.Value = 0
		'
		'rolApply
		'
		Me.rolApply.Disabled = 0
		Me.rolApply.Down = 0
		Me.rolApply.Flags = 0
		Me.rolApply.Image = Nothing
		Me.rolApply.Index = 5
		Me.rolApply.Location = New System.Drawing.Point(114, 6)
		Me.rolApply.Name = "rolApply"
		Me.rolApply.Over = 0
		Me.rolApply.RwDownOffsetX = 1
		Me.rolApply.RwDownOffsetY = 1
		Me.rolApply.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolApply.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolApply.RwIconState = 0
		Me.rolApply.RwPath = ""
		Me.rolApply.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolApply.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolApply.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolApply.RwTextMarginX = 3
		Me.rolApply.RwTextMarginY = 3
		Me.rolApply.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolApply.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolApply.Size = New System.Drawing.Size(99, 29)
		Me.rolApply.TabIndex = 125
		Me.rolApply.Title = "Apply"
		Me.rolApply.TitleBottom = ""
		Me.rolApply.TitleTop = ""
		Me.rolApply.Value = 0
		'
		'pnlBotRight
		'
		Me.pnlBotRight.Controls.Add(Me.Image1)
		Me.pnlBotRight.Controls.Add(Me.Label1)
		Me.pnlBotRight.Controls.Add(Me.lblVersion)
		Me.pnlBotRight.Location = New System.Drawing.Point(574, 578)
		Me.pnlBotRight.Name = "pnlBotRight"
		Me.pnlBotRight.Size = New System.Drawing.Size(231, 140)
		Me.pnlBotRight.TabIndex = 134
		'
		'rolExport
		'
		Me.rolExport.Disabled = 0
		Me.rolExport.Down = 0
		Me.rolExport.Flags = 0
		Me.rolExport.Image = Nothing
		Me.rolExport.Index = 4
		Me.rolExport.Location = New System.Drawing.Point(435, 27)
		Me.rolExport.Name = "rolExport"
		Me.rolExport.Over = 0
		Me.rolExport.RwDownOffsetX = 1
		Me.rolExport.RwDownOffsetY = 1
		Me.rolExport.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolExport.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolExport.RwIconState = 0
		Me.rolExport.RwPath = ""
		Me.rolExport.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolExport.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolExport.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolExport.RwTextMarginX = 3
		Me.rolExport.RwTextMarginY = 3
		Me.rolExport.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolExport.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolExport.Size = New System.Drawing.Size(208, 29)
		Me.rolExport.TabIndex = 124
		Me.rolExport.Title = "Preview and Export"
		Me.rolExport.TitleBottom = ""
		Me.rolExport.TitleTop = ""
		Me.rolExport.Value = 0
		'
		'rolSaveAs
		'
		Me.rolSaveAs.Disabled = 0
		Me.rolSaveAs.Down = 0
		Me.rolSaveAs.Flags = 0
		Me.rolSaveAs.Image = Nothing
		Me.rolSaveAs.Index = 3
		Me.rolSaveAs.Location = New System.Drawing.Point(330, 27)
		Me.rolSaveAs.Name = "rolSaveAs"
		Me.rolSaveAs.Over = 0
		Me.rolSaveAs.RwDownOffsetX = 1
		Me.rolSaveAs.RwDownOffsetY = 1
		Me.rolSaveAs.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolSaveAs.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolSaveAs.RwIconState = 0
		Me.rolSaveAs.RwPath = ""
		Me.rolSaveAs.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolSaveAs.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolSaveAs.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolSaveAs.RwTextMarginX = 3
		Me.rolSaveAs.RwTextMarginY = 3
		Me.rolSaveAs.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSaveAs.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSaveAs.Size = New System.Drawing.Size(99, 29)
		Me.rolSaveAs.TabIndex = 123
		Me.rolSaveAs.Title = "Save As…"
		Me.rolSaveAs.TitleBottom = ""
		Me.rolSaveAs.TitleTop = ""
		Me.rolSaveAs.Value = 0
		'
		'rolSave
		'
		Me.rolSave.Disabled = 0
		Me.rolSave.Down = 0
		Me.rolSave.Flags = 0
		Me.rolSave.Image = Nothing
		Me.rolSave.Index = 2
		Me.rolSave.Location = New System.Drawing.Point(224, 27)
		Me.rolSave.Name = "rolSave"
		Me.rolSave.Over = 0
		Me.rolSave.RwDownOffsetX = 1
		Me.rolSave.RwDownOffsetY = 1
		Me.rolSave.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolSave.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolSave.RwIconState = 0
		Me.rolSave.RwPath = ""
		Me.rolSave.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolSave.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolSave.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolSave.RwTextMarginX = 3
		Me.rolSave.RwTextMarginY = 3
		Me.rolSave.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSave.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolSave.Size = New System.Drawing.Size(99, 29)
		Me.rolSave.TabIndex = 122
		Me.rolSave.Title = "Save"
		Me.rolSave.TitleBottom = ""
		Me.rolSave.TitleTop = ""
		Me.rolSave.Value = 0
		'
		'rolOpen
		'
		Me.rolOpen.Disabled = 0
		Me.rolOpen.Down = 0
		Me.rolOpen.Flags = 0
		Me.rolOpen.Image = Nothing
		Me.rolOpen.Index = 1
		Me.rolOpen.Location = New System.Drawing.Point(116, 27)
		Me.rolOpen.Name = "rolOpen"
		Me.rolOpen.Over = 0
		Me.rolOpen.RwDownOffsetX = 1
		Me.rolOpen.RwDownOffsetY = 1
		Me.rolOpen.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolOpen.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolOpen.RwIconState = 0
		Me.rolOpen.RwPath = ""
		Me.rolOpen.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolOpen.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolOpen.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolOpen.RwTextMarginX = 3
		Me.rolOpen.RwTextMarginY = 3
		Me.rolOpen.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolOpen.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolOpen.Size = New System.Drawing.Size(99, 29)
		Me.rolOpen.TabIndex = 121
		Me.rolOpen.Title = "Open…"
		Me.rolOpen.TitleBottom = ""
		Me.rolOpen.TitleTop = ""
		Me.rolOpen.Value = 0
		'
		'rolNew
		'
		Me.rolNew.Disabled = 0
		Me.rolNew.Down = 0
		Me.rolNew.Flags = 0
		Me.rolNew.Image = Nothing
		Me.rolNew.Index = 0
		Me.rolNew.Location = New System.Drawing.Point(6, 27)
		Me.rolNew.Name = "rolNew"
		Me.rolNew.Over = 0
		Me.rolNew.RwDownOffsetX = 1
		Me.rolNew.RwDownOffsetY = 1
		Me.rolNew.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.rolNew.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
		Me.rolNew.RwIconState = 0
		Me.rolNew.RwPath = ""
		Me.rolNew.RwTextAlignment = System.Drawing.StringAlignment.Center
		Me.rolNew.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.rolNew.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.rolNew.RwTextMarginX = 3
		Me.rolNew.RwTextMarginY = 3
		Me.rolNew.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolNew.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.rolNew.Size = New System.Drawing.Size(99, 29)
		Me.rolNew.TabIndex = 120
		Me.rolNew.Title = "New"
		Me.rolNew.TitleBottom = ""
		Me.rolNew.TitleTop = ""
		Me.rolNew.Value = 0
		'
		'ctlEdit1
		'
		Me.ctlEdit1.AllowDrop = True
		Me.ctlEdit1.BackColor = System.Drawing.Color.White
		Me.ctlEdit1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ctlEdit1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ctlEdit1.ForeColor = System.Drawing.Color.Black
		Me.ctlEdit1.Location = New System.Drawing.Point(12, 102)
		Me.ctlEdit1.Name = "ctlEdit1"
		Me.ctlEdit1.Size = New System.Drawing.Size(552, 600)
		Me.ctlEdit1.TabIndex = 23
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(806, 719)
		Me.Controls.Add(Me.pnlBotRight)
		Me.Controls.Add(Me.pnlCtrlRight)
		Me.Controls.Add(Me.rolExport)
		Me.Controls.Add(Me.rolSaveAs)
		Me.Controls.Add(Me.rolSave)
		Me.Controls.Add(Me.rolOpen)
		Me.Controls.Add(Me.rolNew)
		Me.Controls.Add(Me.ctlEdit1)
		Me.Controls.Add(Me.sbStatusBar)
		Me.Controls.Add(Me.lblFilename)
		Me.Controls.Add(Me.imgTabText)
		Me.Controls.Add(Me.imgLogo)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(152, 187)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(1800, 1200)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(822, 757)
		Me.Name = "frmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "AgendaPrep™ - JALTELIN"
		Me.sbStatusBar.ResumeLayout(False)
		Me.sbStatusBar.PerformLayout()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgTabFilter, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgTabText, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgTabJustify, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.pnlCtrlRight.ResumeLayout(False)
		Me.pnlCtrlRight.PerformLayout()
		Me.pnlBotRight.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class

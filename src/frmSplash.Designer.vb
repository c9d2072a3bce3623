<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSplash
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
	Public WithEvents lblRegSerial As System.Windows.Forms.Label
	Public WithEvents lblRegName As System.Windows.Forms.Label
	Public WithEvents lblRegEmail As System.Windows.Forms.Label
	Public WithEvents _fraPro_3 As System.Windows.Forms.Panel
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents lblWeb As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents lblStatus As System.Windows.Forms.Label
	Public WithEvents lbCopyright As System.Windows.Forms.Label
	Public WithEvents imgR As System.Windows.Forms.PictureBox
	Public WithEvents fraPro As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
	Public WithEvents lblTrace As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._fraPro_3 = New System.Windows.Forms.Panel
		Me.lblRegSerial = New System.Windows.Forms.Label
		Me.lblRegName = New System.Windows.Forms.Label
		Me.lblRegEmail = New System.Windows.Forms.Label
		Me.lblTrace = New System.Windows.Forms.Label
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.Line5 = New System.Windows.Forms.Label
		Me.lblWeb = New System.Windows.Forms.Label
		Me.Line2 = New System.Windows.Forms.Label
		Me.Line3 = New System.Windows.Forms.Label
		Me.Line4 = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.lblStatus = New System.Windows.Forms.Label
		Me.lbCopyright = New System.Windows.Forms.Label
		Me.imgR = New System.Windows.Forms.PictureBox
		Me.fraPro = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
		Me.Label1 = New System.Windows.Forms.Label
		Me._fraPro_3.SuspendLayout()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fraPro, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_fraPro_3
		'
		Me._fraPro_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me._fraPro_3.Controls.Add(Me.lblRegSerial)
		Me._fraPro_3.Controls.Add(Me.lblRegName)
		Me._fraPro_3.Controls.Add(Me.lblRegEmail)
		Me._fraPro_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraPro_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraPro_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraPro.SetIndex(Me._fraPro_3, CType(3, Short))
		Me._fraPro_3.Location = New System.Drawing.Point(117, 78)
		Me._fraPro_3.Name = "_fraPro_3"
		Me._fraPro_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraPro_3.Size = New System.Drawing.Size(391, 104)
		Me._fraPro_3.TabIndex = 17
		Me._fraPro_3.Text = "FraPro"
		'
		'lblRegSerial
		'
		Me.lblRegSerial.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblRegSerial.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRegSerial.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRegSerial.ForeColor = System.Drawing.Color.White
		Me.lblRegSerial.Location = New System.Drawing.Point(6, 75)
		Me.lblRegSerial.Name = "lblRegSerial"
		Me.lblRegSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRegSerial.Size = New System.Drawing.Size(380, 22)
		Me.lblRegSerial.TabIndex = 20
		Me.lblRegSerial.Tag = "App Description"
		Me.lblRegSerial.Text = "<License Key>"
		Me.lblRegSerial.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblRegName
		'
		Me.lblRegName.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblRegName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRegName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRegName.ForeColor = System.Drawing.Color.White
		Me.lblRegName.Location = New System.Drawing.Point(6, 53)
		Me.lblRegName.Name = "lblRegName"
		Me.lblRegName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRegName.Size = New System.Drawing.Size(380, 22)
		Me.lblRegName.TabIndex = 19
		Me.lblRegName.Tag = "App Description"
		Me.lblRegName.Text = "<Name>"
		Me.lblRegName.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblRegEmail
		'
		Me.lblRegEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblRegEmail.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRegEmail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRegEmail.ForeColor = System.Drawing.Color.White
		Me.lblRegEmail.Location = New System.Drawing.Point(6, 4)
		Me.lblRegEmail.Name = "lblRegEmail"
		Me.lblRegEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRegEmail.Size = New System.Drawing.Size(380, 45)
		Me.lblRegEmail.TabIndex = 18
		Me.lblRegEmail.Tag = "App Description"
		Me.lblRegEmail.Text = "For assistance, email support@vendor.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This version of AgendaPrep" & _
			" belongs to:"
		Me.lblRegEmail.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblTrace
		'
		Me.lblTrace.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblTrace.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrace.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblTrace.Location = New System.Drawing.Point(10, 101)
		Me.lblTrace.Name = "lblTrace"
		Me.lblTrace.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrace.Size = New System.Drawing.Size(100, 53)
		Me.lblTrace.TabIndex = 21
		Me.lblTrace.Tag = "App Description"
		Me.lblTrace.Text = "Trace 4"
		Me.lblTrace.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Image1
		'
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(137, 17)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(190, 25)
		Me.Image1.TabIndex = 22
		Me.Image1.TabStop = False
		'
		'Line5
		'
		Me.Line5.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line5.Location = New System.Drawing.Point(6, 72)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(507, 1)
		Me.Line5.TabIndex = 23
		'
		'lblWeb
		'
		Me.lblWeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblWeb.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWeb.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWeb.ForeColor = System.Drawing.Color.White
		Me.lblWeb.Location = New System.Drawing.Point(344, 193)
		Me.lblWeb.Name = "lblWeb"
		Me.lblWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWeb.Size = New System.Drawing.Size(168, 21)
		Me.lblWeb.TabIndex = 8
		Me.lblWeb.Tag = "Warning: ..."
		Me.lblWeb.Text = "www.vendor.example"
		Me.lblWeb.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Line2
		'
		Me.Line2.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line2.Location = New System.Drawing.Point(6, 185)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(507, 1)
		Me.Line2.TabIndex = 24
		'
		'Line3
		'
		Me.Line3.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line3.Location = New System.Drawing.Point(6, 72)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(1, 114)
		Me.Line3.TabIndex = 25
		'
		'Line4
		'
		Me.Line4.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line4.Location = New System.Drawing.Point(512, 72)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(1, 114)
		Me.Line4.TabIndex = 26
		'
		'lblVersion
		'
		Me.lblVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.ForeColor = System.Drawing.Color.White
		Me.lblVersion.Location = New System.Drawing.Point(343, 22)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVersion.Size = New System.Drawing.Size(116, 17)
		Me.lblVersion.TabIndex = 7
		Me.lblVersion.Tag = "Warning: ..."
		Me.lblVersion.Text = "Version"
		Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblStatus
		'
		Me.lblStatus.BackColor = System.Drawing.Color.Transparent
		Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStatus.ForeColor = System.Drawing.Color.White
		Me.lblStatus.Location = New System.Drawing.Point(116, 43)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatus.Size = New System.Drawing.Size(396, 22)
		Me.lblStatus.TabIndex = 6
		Me.lblStatus.Tag = "App Description"
		Me.lblStatus.Text = "Edit and convert text into PNG files for CG titles."
		Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lbCopyright
		'
		Me.lbCopyright.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lbCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbCopyright.ForeColor = System.Drawing.Color.White
		Me.lbCopyright.Location = New System.Drawing.Point(6, 193)
		Me.lbCopyright.Name = "lbCopyright"
		Me.lbCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbCopyright.Size = New System.Drawing.Size(360, 21)
		Me.lbCopyright.TabIndex = 5
		Me.lbCopyright.Tag = "Warning: ..."
		Me.lbCopyright.Text = "© Copyright 2007-2018 JALTELIN    All Rights Reserved"
		'
		'imgR
		'
		Me.imgR.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgR.Image = CType(resources.GetObject("imgR.Image"), System.Drawing.Image)
		Me.imgR.Location = New System.Drawing.Point(19, 1)
		Me.imgR.Name = "imgR"
		Me.imgR.Size = New System.Drawing.Size(83, 71)
		Me.imgR.TabIndex = 27
		Me.imgR.TabStop = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(113, 73)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(1, 114)
		Me.Label1.TabIndex = 26
		'
		'frmSplash
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(518, 213)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me._fraPro_3)
		Me.Controls.Add(Me.lblTrace)
		Me.Controls.Add(Me.Image1)
		Me.Controls.Add(Me.Line5)
		Me.Controls.Add(Me.lblWeb)
		Me.Controls.Add(Me.Line2)
		Me.Controls.Add(Me.Line3)
		Me.Controls.Add(Me.Line4)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.lbCopyright)
		Me.Controls.Add(Me.imgR)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmSplash"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "AgendaPrep™ - JALTELIN"
		Me._fraPro_3.ResumeLayout(False)
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fraPro, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class

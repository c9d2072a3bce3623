<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTitle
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
	Public WithEvents imgTitle As System.Windows.Forms.PictureBox
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents lbCopyright As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTitle))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.imgTitle = New System.Windows.Forms.PictureBox
Me.Line5 = New System.Windows.Forms.Label
Me.Line4 = New System.Windows.Forms.Label
Me.Line3 = New System.Windows.Forms.Label
Me.Line1 = New System.Windows.Forms.Label
Me.Line2 = New System.Windows.Forms.Label
Me.lblVersion = New System.Windows.Forms.Label
Me.lbCopyright = New System.Windows.Forms.Label
Me._fraPro_2 = New System.Windows.Forms.Panel
Me.txtUser = New System.Windows.Forms.TextBox
Me.txtSerial = New System.Windows.Forms.TextBox
Me.lblPrompt = New System.Windows.Forms.Label
Me.lblUser = New System.Windows.Forms.Label
Me.lblCode = New System.Windows.Forms.Label
Me.btnCancel = New System.Windows.Forms.Button
Me.btnOK = New System.Windows.Forms.Button
Me.btnBuy = New System.Windows.Forms.Button
Me.imgR = New System.Windows.Forms.PictureBox
Me.lblBuy = New System.Windows.Forms.Label
CType(Me.imgTitle, System.ComponentModel.ISupportInitialize).BeginInit()
Me._fraPro_2.SuspendLayout()
CType(Me.imgR, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'imgTitle
'
Me.imgTitle.Cursor = System.Windows.Forms.Cursors.Default
Me.imgTitle.Image = CType(resources.GetObject("imgTitle.Image"), System.Drawing.Image)
Me.imgTitle.Location = New System.Drawing.Point(168, 25)
Me.imgTitle.Name = "imgTitle"
Me.imgTitle.Size = New System.Drawing.Size(190, 25)
Me.imgTitle.TabIndex = 11
Me.imgTitle.TabStop = False
'
'Line5
'
Me.Line5.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
Me.Line5.Location = New System.Drawing.Point(6, 80)
Me.Line5.Name = "Line5"
Me.Line5.Size = New System.Drawing.Size(378, 1)
Me.Line5.TabIndex = 13
'
'Line4
'
Me.Line4.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
Me.Line4.ForeColor = System.Drawing.Color.Black
Me.Line4.Location = New System.Drawing.Point(384, 4)
Me.Line4.Name = "Line4"
Me.Line4.Size = New System.Drawing.Size(1, 229)
Me.Line4.TabIndex = 14
Me.Line4.Text = "Line4"
'
'Line3
'
Me.Line3.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
Me.Line3.Location = New System.Drawing.Point(6, 4)
Me.Line3.Name = "Line3"
Me.Line3.Size = New System.Drawing.Size(1, 229)
Me.Line3.TabIndex = 15
'
'Line1
'
Me.Line1.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
Me.Line1.Location = New System.Drawing.Point(7, 4)
Me.Line1.Name = "Line1"
Me.Line1.Size = New System.Drawing.Size(377, 1)
Me.Line1.TabIndex = 16
'
'Line2
'
Me.Line2.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
Me.Line2.Location = New System.Drawing.Point(6, 232)
Me.Line2.Name = "Line2"
Me.Line2.Size = New System.Drawing.Size(379, 1)
Me.Line2.TabIndex = 17
'
'lblVersion
'
Me.lblVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblVersion.ForeColor = System.Drawing.Color.White
Me.lblVersion.Location = New System.Drawing.Point(240, 59)
Me.lblVersion.Name = "lblVersion"
Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblVersion.Size = New System.Drawing.Size(119, 19)
Me.lblVersion.TabIndex = 2
Me.lblVersion.Tag = "Version"
Me.lblVersion.Text = "Version"
Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lbCopyright
'
Me.lbCopyright.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me.lbCopyright.Cursor = System.Windows.Forms.Cursors.Default
Me.lbCopyright.Dock = System.Windows.Forms.DockStyle.Bottom
Me.lbCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lbCopyright.ForeColor = System.Drawing.Color.White
Me.lbCopyright.Location = New System.Drawing.Point(0, 309)
Me.lbCopyright.Name = "lbCopyright"
Me.lbCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lbCopyright.Size = New System.Drawing.Size(392, 18)
Me.lbCopyright.TabIndex = 1
Me.lbCopyright.Tag = "Warning: ..."
Me.lbCopyright.Text = "© Copyright 2007-2018 JALTELIN All Rights Reserved"
Me.lbCopyright.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'_fraPro_2
'
Me._fraPro_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me._fraPro_2.Controls.Add(Me.txtUser)
Me._fraPro_2.Controls.Add(Me.txtSerial)
Me._fraPro_2.Controls.Add(Me.lblPrompt)
Me._fraPro_2.Controls.Add(Me.lblUser)
Me._fraPro_2.Controls.Add(Me.lblCode)
Me._fraPro_2.Cursor = System.Windows.Forms.Cursors.Default
Me._fraPro_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._fraPro_2.ForeColor = System.Drawing.SystemColors.ControlText
Me._fraPro_2.Location = New System.Drawing.Point(11, 86)
Me._fraPro_2.Name = "_fraPro_2"
Me._fraPro_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._fraPro_2.Size = New System.Drawing.Size(370, 142)
Me._fraPro_2.TabIndex = 18
Me._fraPro_2.Text = "FraPro"
'
'txtUser
'
Me.txtUser.AcceptsReturn = True
Me.txtUser.BackColor = System.Drawing.SystemColors.Window
Me.txtUser.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtUser.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtUser.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtUser.Location = New System.Drawing.Point(120, 78)
Me.txtUser.MaxLength = 0
Me.txtUser.Name = "txtUser"
Me.txtUser.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtUser.Size = New System.Drawing.Size(240, 26)
Me.txtUser.TabIndex = 1
'
'txtSerial
'
Me.txtSerial.AcceptsReturn = True
Me.txtSerial.BackColor = System.Drawing.SystemColors.Window
Me.txtSerial.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtSerial.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtSerial.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtSerial.Location = New System.Drawing.Point(120, 111)
Me.txtSerial.MaxLength = 0
Me.txtSerial.Name = "txtSerial"
Me.txtSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtSerial.Size = New System.Drawing.Size(240, 26)
Me.txtSerial.TabIndex = 2
'
'lblPrompt
'
Me.lblPrompt.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPrompt.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPrompt.ForeColor = System.Drawing.Color.White
Me.lblPrompt.Location = New System.Drawing.Point(7, 1)
Me.lblPrompt.Name = "lblPrompt"
Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPrompt.Size = New System.Drawing.Size(358, 72)
Me.lblPrompt.TabIndex = 15
Me.lblPrompt.Tag = "App Description"
Me.lblPrompt.Text = "To Activate AgendaPrep™, please COPY" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "User Name and License Key" & _
" from the email:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
Me.lblPrompt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblUser
'
Me.lblUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me.lblUser.Cursor = System.Windows.Forms.Cursors.Default
Me.lblUser.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblUser.ForeColor = System.Drawing.Color.White
Me.lblUser.Location = New System.Drawing.Point(0, 82)
Me.lblUser.Name = "lblUser"
Me.lblUser.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblUser.Size = New System.Drawing.Size(120, 19)
Me.lblUser.TabIndex = 12
Me.lblUser.Tag = "App Description"
Me.lblUser.Text = "User Name:"
Me.lblUser.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblCode
'
Me.lblCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCode.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblCode.ForeColor = System.Drawing.Color.White
Me.lblCode.Location = New System.Drawing.Point(0, 114)
Me.lblCode.Name = "lblCode"
Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCode.Size = New System.Drawing.Size(120, 19)
Me.lblCode.TabIndex = 11
Me.lblCode.Tag = "App Description"
Me.lblCode.Text = "License Key:"
Me.lblCode.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'btnCancel
'
Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.None
Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
Me.btnCancel.Location = New System.Drawing.Point(284, 241)
Me.btnCancel.Name = "btnCancel"
Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.btnCancel.Size = New System.Drawing.Size(86, 28)
Me.btnCancel.TabIndex = 4
Me.btnCancel.Tag = "Cancel"
Me.btnCancel.Text = "Cancel"
Me.btnCancel.UseVisualStyleBackColor = False
'
'btnOK
'
Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.None
Me.btnOK.BackColor = System.Drawing.SystemColors.Control
Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
Me.btnOK.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
Me.btnOK.Location = New System.Drawing.Point(190, 241)
Me.btnOK.Name = "btnOK"
Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.btnOK.Size = New System.Drawing.Size(86, 28)
Me.btnOK.TabIndex = 3
Me.btnOK.Tag = ""
Me.btnOK.Text = "OK"
Me.btnOK.UseVisualStyleBackColor = False
'
'btnBuy
'
Me.btnBuy.AccessibleRole = System.Windows.Forms.AccessibleRole.None
Me.btnBuy.BackColor = System.Drawing.SystemColors.Control
Me.btnBuy.Cursor = System.Windows.Forms.Cursors.Default
Me.btnBuy.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnBuy.ForeColor = System.Drawing.SystemColors.ControlText
Me.btnBuy.Location = New System.Drawing.Point(157, 276)
Me.btnBuy.Name = "btnBuy"
Me.btnBuy.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.btnBuy.Size = New System.Drawing.Size(213, 28)
Me.btnBuy.TabIndex = 19
Me.btnBuy.Tag = ""
Me.btnBuy.Text = "Buy AgendaPrep Now"
Me.btnBuy.UseVisualStyleBackColor = False
Me.btnBuy.Visible = False
'
'imgR
'
Me.imgR.Cursor = System.Windows.Forms.Cursors.Default
Me.imgR.Image = CType(resources.GetObject("imgR.Image"), System.Drawing.Image)
Me.imgR.Location = New System.Drawing.Point(57, 7)
Me.imgR.Name = "imgR"
Me.imgR.Size = New System.Drawing.Size(83, 71)
Me.imgR.TabIndex = 29
Me.imgR.TabStop = False
'
'lblBuy
'
Me.lblBuy.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me.lblBuy.Cursor = System.Windows.Forms.Cursors.Default
Me.lblBuy.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblBuy.ForeColor = System.Drawing.Color.White
Me.lblBuy.Location = New System.Drawing.Point(12, 243)
Me.lblBuy.Name = "lblBuy"
Me.lblBuy.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblBuy.Size = New System.Drawing.Size(132, 61)
Me.lblBuy.TabIndex = 30
Me.lblBuy.Tag = "App Description"
Me.lblBuy.Text = "To Purchase an" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AgendaPrep" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "L" & _
"icense Key ➯"
Me.lblBuy.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'frmTitle
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(392, 327)
Me.Controls.Add(Me.lblBuy)
Me.Controls.Add(Me.imgR)
Me.Controls.Add(Me.btnBuy)
Me.Controls.Add(Me.btnOK)
Me.Controls.Add(Me.btnCancel)
Me.Controls.Add(Me._fraPro_2)
Me.Controls.Add(Me.imgTitle)
Me.Controls.Add(Me.Line5)
Me.Controls.Add(Me.Line4)
Me.Controls.Add(Me.Line3)
Me.Controls.Add(Me.Line1)
Me.Controls.Add(Me.Line2)
Me.Controls.Add(Me.lblVersion)
Me.Controls.Add(Me.lbCopyright)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmTitle"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Tag = ""
Me.Text = "Activate AgendaPrep™"
CType(Me.imgTitle, System.ComponentModel.ISupportInitialize).EndInit()
Me._fraPro_2.ResumeLayout(False)
Me._fraPro_2.PerformLayout()
CType(Me.imgR, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
    Public WithEvents _fraPro_2 As System.Windows.Forms.Panel
    Public WithEvents txtUser As System.Windows.Forms.TextBox
    Public WithEvents txtSerial As System.Windows.Forms.TextBox
    Public WithEvents lblPrompt As System.Windows.Forms.Label
    Public WithEvents lblUser As System.Windows.Forms.Label
    Public WithEvents lblCode As System.Windows.Forms.Label
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnBuy As System.Windows.Forms.Button
    Public WithEvents imgR As System.Windows.Forms.PictureBox
    Public WithEvents lblBuy As System.Windows.Forms.Label
#End Region 
End Class

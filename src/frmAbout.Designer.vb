<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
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
	Public WithEvents txtWebPhone As System.Windows.Forms.TextBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblPhone As System.Windows.Forms.Label
	Public WithEvents lblWeb As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblTraceDemo As System.Windows.Forms.Label
	Public WithEvents imgTitle As System.Windows.Forms.PictureBox
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents lblDescription As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents lbCopyright As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  Do not modify using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtWebPhone = New System.Windows.Forms.TextBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.lblPhone = New System.Windows.Forms.Label
		Me.lblWeb = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lblTraceDemo = New System.Windows.Forms.Label
		Me.imgTitle = New System.Windows.Forms.PictureBox
		Me.Line5 = New System.Windows.Forms.Label
		Me.Line4 = New System.Windows.Forms.Label
		Me.Line3 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me.Line2 = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.lbCopyright = New System.Windows.Forms.Label
		Me.imgR = New System.Windows.Forms.PictureBox
		CType(Me.imgTitle, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgR, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.txtWebPhone.AcceptsReturn = True
		Me.txtWebPhone.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.txtWebPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtWebPhone.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWebPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWebPhone.ForeColor = System.Drawing.Color.White
		Me.txtWebPhone.Location = New System.Drawing.Point(199, 13)
		Me.txtWebPhone.MaxLength = 0
		Me.txtWebPhone.Multiline = True
		Me.txtWebPhone.Name = "txtWebPhone"
		Me.txtWebPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWebPhone.Size = New System.Drawing.Size(147, 39)
		Me.txtWebPhone.TabIndex = 4
		Me.txtWebPhone.Text = "www.northwind-media.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(555) 010-0100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		Me.txtWebPhone.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtWebPhone.Visible = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(244, 213)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(98, 28)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Tag = "OK"
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.lblPhone.BackColor = System.Drawing.Color.Transparent
		Me.lblPhone.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPhone.ForeColor = System.Drawing.Color.White
		Me.lblPhone.Location = New System.Drawing.Point(209, 162)
		Me.lblPhone.Name = "lblPhone"
		Me.lblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPhone.Size = New System.Drawing.Size(171, 17)
		Me.lblPhone.TabIndex = 10
		Me.lblPhone.Text = "(555) 010-0100"
		Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblWeb.BackColor = System.Drawing.Color.Transparent
		Me.lblWeb.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWeb.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWeb.ForeColor = System.Drawing.Color.White
		Me.lblWeb.Location = New System.Drawing.Point(200, 145)
		Me.lblWeb.Name = "lblWeb"
		Me.lblWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWeb.Size = New System.Drawing.Size(180, 17)
		Me.lblWeb.TabIndex = 9
		Me.lblWeb.Text = "www.northwind-media.example"
		Me.lblWeb.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.White
		Me.Label3.Location = New System.Drawing.Point(12, 145)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(180, 17)
		Me.Label3.TabIndex = 8
		Me.Label3.Text = "NORTHWIND MEDIA"
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.White
		Me.Label4.Location = New System.Drawing.Point(12, 162)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(203, 17)
		Me.Label4.TabIndex = 7
		Me.Label4.Text = "100 Main Street, Suite 1"
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.Color.White
		Me.Label5.Location = New System.Drawing.Point(12, 179)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(180, 17)
		Me.Label5.TabIndex = 6
		Me.Label5.Text = "Springfield, ST  00000"
		Me.lblTraceDemo.BackColor = System.Drawing.Color.Transparent
		Me.lblTraceDemo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTraceDemo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTraceDemo.ForeColor = System.Drawing.Color.White
		Me.lblTraceDemo.Location = New System.Drawing.Point(200, 179)
		Me.lblTraceDemo.Name = "lblTraceDemo"
		Me.lblTraceDemo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTraceDemo.Size = New System.Drawing.Size(180, 17)
		Me.lblTraceDemo.TabIndex = 5
		Me.lblTraceDemo.Text = " "
		Me.lblTraceDemo.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.imgTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgTitle.Image = CType(resources.GetObject("imgTitle.Image"), System.Drawing.Image)
		Me.imgTitle.Location = New System.Drawing.Point(177, 32)
		Me.imgTitle.Name = "imgTitle"
		Me.imgTitle.Size = New System.Drawing.Size(190, 25)
		Me.imgTitle.TabIndex = 11
		Me.imgTitle.TabStop = False
		Me.Line5.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line5.Location = New System.Drawing.Point(7, 139)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(378, 1)
		Me.Line5.TabIndex = 13
		Me.Line4.BackColor = System.Drawing.Color.Red
		Me.Line4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Line4.ForeColor = System.Drawing.Color.Black
		Me.Line4.Location = New System.Drawing.Point(385, 5)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(1, 196)
		Me.Line4.TabIndex = 14
		Me.Line4.Text = "Line4"
		Me.Line3.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line3.Location = New System.Drawing.Point(7, 5)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(1, 195)
		Me.Line3.TabIndex = 15
		Me.Line1.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line1.Location = New System.Drawing.Point(8, 6)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(377, 1)
		Me.Line1.TabIndex = 16
		Me.Line2.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
		Me.Line2.Location = New System.Drawing.Point(7, 202)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(376, 1)
		Me.Line2.TabIndex = 17
		Me.lblDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDescription.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.ForeColor = System.Drawing.Color.White
		Me.lblDescription.Location = New System.Drawing.Point(78, 92)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescription.Size = New System.Drawing.Size(243, 40)
		Me.lblDescription.TabIndex = 3
		Me.lblDescription.Tag = "App Description"
		Me.lblDescription.Text = "Edit and convert text into " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PNG files for CG titles."
		Me.lblVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.ForeColor = System.Drawing.Color.White
		Me.lblVersion.Location = New System.Drawing.Point(212, 69)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVersion.Size = New System.Drawing.Size(119, 19)
		Me.lblVersion.TabIndex = 2
		Me.lblVersion.Tag = "Version"
		Me.lblVersion.Text = "Version"
		Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lbCopyright.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.lbCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbCopyright.ForeColor = System.Drawing.Color.White
		Me.lbCopyright.Location = New System.Drawing.Point(15, 213)
		Me.lbCopyright.Name = "lbCopyright"
		Me.lbCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbCopyright.Size = New System.Drawing.Size(212, 35)
		Me.lbCopyright.TabIndex = 1
		Me.lbCopyright.Tag = "Warning: ..."
		Me.lbCopyright.Text = "© Copyright 2007-2018 NORTHWIND MEDIA All Rights Reserved"
		Me.imgR.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgR.Image = CType(resources.GetObject("imgR.Image"), System.Drawing.Image)
		Me.imgR.Location = New System.Drawing.Point(79, 14)
		Me.imgR.Name = "imgR"
		Me.imgR.Size = New System.Drawing.Size(83, 71)
		Me.imgR.TabIndex = 28
		Me.imgR.TabStop = False
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
		Me.CancelButton = Me.cmdOK
		Me.ClientSize = New System.Drawing.Size(392, 246)
		Me.Controls.Add(Me.imgR)
		Me.Controls.Add(Me.imgTitle)
		Me.Controls.Add(Me.txtWebPhone)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblPhone)
		Me.Controls.Add(Me.lblWeb)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.lblTraceDemo)
		Me.Controls.Add(Me.Line5)
		Me.Controls.Add(Me.Line4)
		Me.Controls.Add(Me.Line3)
		Me.Controls.Add(Me.Line1)
		Me.Controls.Add(Me.Line2)
		Me.Controls.Add(Me.lblDescription)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.lbCopyright)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Tag = "About AgendaRender"
		Me.Text = "About AgendaPrep™"
		CType(Me.imgTitle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgR, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Public WithEvents imgR As System.Windows.Forms.PictureBox
#End Region 
End Class

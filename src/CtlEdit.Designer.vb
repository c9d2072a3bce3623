Imports AgendaPrep.ModGlobals
Imports AgendaPrep.modRWCommon
Imports AgendaPrep.modGarriNixLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEdit
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents scrEditV As EditScrollBar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.scrEditV = New EditScrollBar
        Me.SuspendLayout()
        '
        'scrEditV
        '
        Me.scrEditV.Cursor = System.Windows.Forms.Cursors.Default
        Me.scrEditV.LargeChange = 1
        Me.scrEditV.Location = New System.Drawing.Point(533, 0)
        Me.scrEditV.Maximum = 32767
        Me.scrEditV.Name = "scrEditV"
        Me.scrEditV.Size = New System.Drawing.Size(19, 600)
        Me.scrEditV.TabIndex = 0
        Me.scrEditV.Visible = False
        '
        'ctlEdit
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.scrEditV)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlEdit"
        Me.Size = New System.Drawing.Size(552, 600)
        Me.ResumeLayout(False)

    End Sub
End Class

' About dialog that shows the current version when it loads and closes when OK is clicked.
Option Strict Off
Option Explicit On
Friend Class frmAbout
    Inherits System.Windows.Forms.Form
	
    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The ">" and "<" trace lines bracket the version lookup in the debug log.
        Bugp(BUG_VVERBOSE, "> About")

		lblVersion.Text = "Version " & GetCurrentVersion
		
        Bugp(BUG_VVERBOSE, "< About")

    End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class

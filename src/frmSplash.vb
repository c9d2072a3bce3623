' Fills the splash form's labels with version, purpose, trace and registration text. The Load
' handler only shrinks the form's height; SetupAll sets the label text.
Option Strict Off
Option Explicit On
Friend Class frmSplash
	Inherits System.Windows.Forms.Form
	Private Const frameTop As Integer = 1155
	Private Const frameLeft As Integer = 2055
	Private Const FrameBias As Integer = 20000
	Private Const windowHeight As Integer = 3570
	
	Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Height = 250
	End Sub
	
	''' <summary>
	''' No value is ever assigned to the result, so callers always get 0.
	''' </summary>
	Public Function SetupAll() As Integer
		Dim bBanner1 As Boolean
		
		bBanner1 = True
		
		lblVersion.Text = "Version " & modRWCommon.GetCurrentVersion()
		
		lblStatus.Text = "Edit and convert text into PNG files for CG titles."
		
		' The trace label stays empty unless BugSwitch is positive; a BugSwitch of 3 gives "Trace
		' 3".
		lblTrace.Text = IIf(modGarriNixLib.BugSwitch > 0, "Trace " & modGarriNixLib.BugSwitch, "")
		
		' bBanner1 is always True here, so "Debugging" depends only on bBug and a positive
		' BugSwitch.
		If modBug.bBug And bBanner1 And modGarriNixLib.BugSwitch > 0 Then
			lblTrace.Text = lblTrace.Text & vbCrLf & "Debugging"
		End If
		
		' Zero counts as registered, just like any other non-negative return code.
		If modRWCommon.RwCpReturn >= 0 Then
			lblRegEmail.Text = "For assistance, email support@vendor.example" & vbCrLf & "This version of AgendaPrep is registered to:"
			lblRegName.Text = ModGlobals.LastUserName
			lblRegSerial.Text = ModGlobals.LastUserSerial
		Else
			lblRegEmail.Text = "** Demo Mode **" & vbCrLf & "For Activation, email support@vendor.example"
			lblRegName.Text = "Demo period is " & 60 & " minutes total, no File Save,"
			lblRegSerial.Text = "and Export limited to one PNG file"
		End If
	End Function
End Class

''' <summary>
''' Runs a dialog that either collects a user name and license key for activation or, when
''' RwCpReturn is zero or more, shows the stored ones read-only for removal. SetupAll fills the
''' caption, prompt and boxes for the mode. The OK and cancel paths branch on the same RwCpReturn
''' test and report through iResult.
''' </summary>
Friend Class frmTitle
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set to 1 when OK accepts the key and 2 on cancel; it stays 0 if the form closes any other
	''' way.
	''' </summary>
	Public iResult As Integer = 0
	
	Private Sub frmTitle_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Bugp(&H4000, "> About")
        lblVersion.Text = "Version " & GetCurrentVersion()

        ' The form is made taller when FilterXT is 1 so the buy button and label fit.
        If FilterXT = 1 Then
            Me.Height = 355
            btnBuy.Visible = True
            lblBuy.Visible = True
        Else
            Me.Height = 320
            btnBuy.Visible = False
            lblBuy.Visible = False
        End If

        Bugp(&H4000, "< About")

	End Sub

Sub SetupAll()
	
	If RwCpReturn >= 0 Then
		Me.Text = "** REMOVE Ctrl+R™ FROM THIS COMPUTER **"
		lblPrompt.Text = "TO REMOVE AgendaPrep™ Activation from" & vbNewLine & "this computer, PLEASE WRITE DOWN" & vbNewLine & "User Name and License Key, click OK"
		txtUser.Text = LastUserName
		txtSerial.Text = LastUserSerial
		txtUser.ReadOnly = True
		txtSerial.ReadOnly = True
	Else
		Me.Text = "Activate Ctrl+R™"
		lblPrompt.Text = IIf(FilterXT = 1, "AgendaPrep™ Demo has expired." & vbNewLine, "")
		lblPrompt.Text = lblPrompt.Text & "To Activate AgendaPrep™, please COPY" & vbNewLine & "Name and License Key from the email:"
		txtUser.Text = ""
		txtSerial.Text = ""
		txtUser.ReadOnly = False
		txtSerial.ReadOnly = False
	End If
End Sub
	
Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
	
	Dim iCount As Integer
	
	txtUser.Text = txtUser.Text.Trim
	txtSerial.Text = txtSerial.Text.Trim
	
	Dim strReq As String = "Please COPY User Name and License Key" & " from the email to the text boxes."
	
	' After trimming, the key must be exactly 15 characters, for example "123-456-789-012".
	If (Len(txtUser.Text) = 0) Or (Len(txtSerial.Text) <> 15) Then
		MsgBox(strReq)
		Exit Sub
	End If
	
	For iCount = 0 To Len(txtSerial.Text) - 1
		' Zero-based indexes 3, 7 and 11 must be dashes, which gives four groups of three; every
		' other position accepts a digit or a dash.
		If iCount = 3 Or iCount = 7 Or iCount = 11 Then
			If Mid(txtSerial.Text, iCount + 1, 1) <> "-" Then
				MsgBox(strReq)
				Exit Sub
			End If
		Else
			If (Mid(txtSerial.Text, iCount + 1, 1) < "0" Or Mid(txtSerial.Text, iCount + 1, 1) > "9") And Mid(txtSerial.Text, iCount + 1, 1) <> "-" Then
				MsgBox(strReq)
				Exit Sub
			End If
		End If
	Next iCount
	
	iResult = 1
	
	' Activation mode keeps the entered values and passes them to RWSet slots 10 and 11. Removal
	' mode only sets FilterXR.
	If RwCpReturn < 0 Then
		LastUserName = txtUser.Text
		LastUserSerial = txtSerial.Text
		RWSet(10, txtUser.Text)
		RWSet(11, txtSerial.Text)
	Else
		FilterXR = 1
	End If
	
	RwCpSet = 1
	
	Me.Close()
	
End Sub

Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    DoCancel()
End Sub

Private Sub DoCancel()

	' In activation mode, cancelling clears the last name and key.
	If RwCpReturn < 0 Then
		LastUserName = ""
		LastUserSerial = ""
	End If
	
	iResult = 2
	Me.Close()

End Sub

Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click

    Dim iResult As Integer
    iResult = DoHelpBuy()
    ' A DoHelpBuy result of 1 closes the dialog as a cancel.
    If iResult = 1 Then
        DoCancel()
    End If

End Sub
End Class

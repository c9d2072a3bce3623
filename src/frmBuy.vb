' Collects a buyer's name, company and email, checks that the email has a plausible shape, and
' then opens a purchase web page with those values as query parameters. The caller reads iResult
' once the dialog closes: it is 1 only after a valid submission and 2 after cancelling. The public
' s* fields keep the trimmed input.
Option Strict Off
Option Explicit On

Friend Class frmBuy
	Inherits System.Windows.Forms.Form
    Public iResult As Integer = 0
    Public sName As String = ""
    Public sCompany As String = ""
    Public sEmail As String = ""

#Region "Form Events"

#Region "Form Load/Unload"

    Private Sub frmBuy_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Bugp(16384, "> About")

        lblVersion.Text = "Version " & GetCurrentVersion()
        Bugp(16384, "< About")
    End Sub

#End Region

#Region "Button Events"

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Dim sE As String
        Dim d As Integer
        Dim sL, sLast As String
        Dim iAddressStart As Integer
        Dim iAddressEnd As Integer
        Dim iDomainDot As Integer

        sName = txtName.Text.Trim
        sCompany = txtCompany.Text.Trim
        sEmail = txtEmail.Text.Trim

        ' Set to 2 before validating, so leaving early because of blank or invalid input still
        ' reports no purchase.
        iResult = 2

        If sName.Length = 0 Or sCompany.Length = 0 Or sEmail.Length = 0 Then
            MsgBox("Please enter a User Name, Company, and Email Address.")
            Exit Sub
        End If

        d = sEmail.Length
        sL = sEmail.Substring(0, 1)
        sLast = sEmail.Substring(sEmail.Length - 1)

        iAddressStart = sEmail.IndexOf("@")
        iAddressEnd = sEmail.LastIndexOf("@")
        iDomainDot = sEmail.LastIndexOf(".")

        If d < 6 Or sL = " " Or sL = "." Or sL = "@" Or iAddressStart < 1 Or iDomainDot = 0 Or iAddressStart <> iAddressEnd Or
          iDomainDot < iAddressEnd + 2 Or iDomainDot > d - 3 Or
          sLast = " " Or sLast = "." Or sLast = "@" Then
            MsgBox("Please enter a valid Email Addresses to receive your AgendaPrep Activation Code")
        Else

            MayTransferToWeb()

            txtName.Text = ""
            txtCompany.Text = ""
            txtEmail.Text = ""
            iResult = 1

            ' Closing a modal form ends ShowDialog without disposing it, so iResult and the s*
            ' fields stay readable. (Under Mono, a modal form ended by Hide leaves its owner disabled.)
            Me.Close()
        End If


    End Sub

    Private Sub MayTransferToWeb()
        Dim sTarget As String
        ' Each value goes through Uri.EscapeDataString, so spaces, '&' or '@' in the input cannot
        ' split the query string. f4 is always sent empty.
        sTarget = "http://payments.example/AgendaPrep/PurchaseAgendaPrep.php" & "?f1=" & Uri.EscapeDataString(sName) & "&f2=" & Uri.EscapeDataString(sCompany) & "&f3=" & Uri.EscapeDataString(sEmail) & "&f4=&f5=AgendaPrep"
        RWExecuteOpen(sTarget)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        iResult = 2
        Me.Close()
    End Sub


#End Region

#End Region


End Class

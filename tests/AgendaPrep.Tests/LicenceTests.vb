Imports System.IO

''' <summary>Jobs 16 to 19: Buy, Activate, the demo's expiry and Help, all behind the refusing licence stand-in.</summary>
<Collection("Program")>
Public Class LicenceTests
    ''' <summary>
    ''' The one fixture shared by the "Program" collection: every test here drives the same running
    ''' program, so a test that ends it starts it again before it returns.
    ''' </summary>
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>Fills frmBuy and clicks OK.</summary>
    Private Shared Function Buyer(ByVal f As Form, ByVal sName As String, ByVal sCompany As String, ByVal sEmail As String) As Object
        ' The cast fails at once if the window that opened is not frmBuy, so a wrong dialog fails
        ' the test here and not at a later assertion.
        Dim buy As frmBuy = DirectCast(f, frmBuy)
        buy.txtName.Text = sName
        buy.txtCompany.Text = sCompany
        buy.txtEmail.Text = sEmail
        ' The click is posted so that this answer returns first. OK may open a message box, and
        ' Modals needs the answer back before it can find that next window.
        Return ProgramFixture.Later(buy.btnOK)
    End Function

    ''' <summary>Fills frmTitle and clicks OK.</summary>
    Private Shared Function Activation(ByVal f As Form, ByVal sUser As String, ByVal sSerial As String) As Object
        Dim title As frmTitle = DirectCast(f, frmTitle)
        title.txtUser.Text = sUser
        title.txtSerial.Text = sSerial
        ' The click is posted for the same reason as in Buyer: the click may open a message box or
        ' end the program.
        Return ProgramFixture.Later(title.btnOK)
    End Function

    Private Shared Function Reply(ByVal f As Form) As Object
        ' Answer returns Nothing, and Nothing concatenated to a string adds nothing, so the result
        ' is only the box text. Setting DialogResult to OK closes the box.
        Return ProgramFixture.BoxText(f) & ProgramFixture.Answer(f, DialogResult.OK)
    End Function

    <Fact>
    Public Sub BuyHandsAValidFormToTheBillingStandIn()
        ' The answers go to the windows in order: frmBuy with a bad address, the refusal box, then
        ' frmBuy found again as the top modal, now filled with a valid address.
        Dim results As List(Of Object) = p.Modals(Sub() p.Main.mnuHelpBuy.PerformClick(),
                                                  Function(f) Buyer(f, "Jo Smith", "Acme & Sons", "jo.smith"),
                                                  AddressOf Reply,
                                                  Function(f) Buyer(f, "Jo Smith", "Acme & Sons", "jo@acme.org"))
        ' results(1) is the refusal box's text; results(0) and results(2) come from Later, so they
        ' are Nothing.
        Assert.Equal("Please enter a valid Email Addresses to receive your AgendaPrep Activation Code", results(1))
        ' The URL is read back from the program's log. It shows the fields escaped, with a space
        ' as %20 and & as %26, and f4 left empty.
        Assert.Contains("RWDoExecuteOpen: http://payments.example/AgendaPrep/PurchaseAgendaPrep.php?f1=Jo%20Smith&f2=Acme%20%26%20Sons&f3=" &
                        Uri.EscapeDataString("jo@acme.org") & "&f4=&f5=AgendaPrep", p.LogLines())
    End Sub

    ''' <summary>
    ''' The first row has an empty name and gets the missing-fields message. The other rows keep the
    ''' name and company but give addresses the form rejects: a very short one, a leading dot, two @
    ''' signs, a one-letter ending, and a dot right after @.
    ''' </summary>
    <Theory>
    <InlineData("", "Acme", "jo@acme.org", "Please enter a User Name, Company, and Email Address.")>
    <InlineData("Jo", "Acme", "j@a.o", "Please enter a valid Email Addresses to receive your AgendaPrep Activation Code")>
    <InlineData("Jo", "Acme", ".jo@acme.org", "Please enter a valid Email Addresses to receive your AgendaPrep Activation Code")>
    <InlineData("Jo", "Acme", "jo@ac@me.org", "Please enter a valid Email Addresses to receive your AgendaPrep Activation Code")>
    <InlineData("Jo", "Acme", "jo@acme.o", "Please enter a valid Email Addresses to receive your AgendaPrep Activation Code")>
    <InlineData("Jo", "Acme", "jo@.acme", "Please enter a valid Email Addresses to receive your AgendaPrep Activation Code")>
    Public Sub BuyRefusesMissingFieldsAndMalformedAddresses(ByVal sName As String, ByVal sCompany As String, ByVal sEmail As String, ByVal sMessage As String)
        ' After the refusal box closes, the fourth answer cancels frmBuy. This lets the menu click
        ' return, so Modals can end its wait on the action.
        Dim results As List(Of Object) = p.Modals(Sub() p.Main.mnuHelpBuy.PerformClick(),
                                                  Function(f) Buyer(f, sName, sCompany, sEmail),
                                                  AddressOf Reply,
                                                  Function(f) ProgramFixture.Later(DirectCast(f, frmBuy).btnCancel))
        Assert.Equal(sMessage, results(1))
    End Sub

    ''' <summary>
    ''' The shape that is accepted, as used in the next test, is four groups of three digits joined
    ''' by dashes. These rows break it with an empty name, three groups, a six-digit first group, or
    ''' a letter in the last group.
    ''' </summary>
    <Theory>
    <InlineData("", "123-456-789-012")>
    <InlineData("Jo", "123-456-789")>
    <InlineData("Jo", "123456-789-0123")>
    <InlineData("Jo", "123-456-789-01A")>
    Public Sub ActivateRefusesAMissingNameOrAMalformedKey(ByVal sUser As String, ByVal sSerial As String)
        Dim results As List(Of Object) = p.Modals(Sub() p.Main.mnuHelpActivate.PerformClick(),
                                                  Function(f) Activation(f, sUser, sSerial),
                                                  AddressOf Reply,
                                                  Function(f) ProgramFixture.Later(DirectCast(f, frmTitle).btnCancel))
        Assert.Equal("Please COPY User Name and License Key from the email to the text boxes.", results(1))
        ' LastUserName stays empty, so a refused key records no user.
        Assert.Equal("", p.Ui(Function() ModGlobals.LastUserName))
    End Sub

    <Fact>
    Public Sub ActivateStoresTheKeyAndExitsButTheNextStartIsStillDemo()
        ' The window title is prefixed to Activation's Nothing, so results(0) holds just the
        ' title.
        Dim results As List(Of Object) = p.Modals(Sub() p.Main.mnuHelpActivate.PerformClick(),
                                                  Function(f) f.Text & Activation(f, "Jo Smith", "123-456-789-012"),
                                                  AddressOf Reply)
        Assert.Equal("Activate Ctrl+R™", results(0))
        Assert.Equal("AgendaPrep must exit to complete the activation.", results(1))
        ' The exit box's OK ends the program by itself. Join is True only if its UI thread
        ' finishes within 30 seconds.
        Assert.True(p.Join())
        Assert.Equal("123-456-789-012", Interaction.GetSetting("AgendaPrep", "Settings", "LastUserSerial"))
        p.Start()
        ' After a restart with the key stored, the start-up check still gives -1, and the splash
        ' shows the demo text.
        Assert.Equal(-1, p.Ui(Function() modRWCommon.RwCpReturn))
        Assert.Equal("** Demo Mode **" & vbCrLf & "For Activation, email support@vendor.example", p.Ui(Function() ModGlobals.fSplashForm.lblRegEmail.Text))
        ' The title is written by the program's timer, so WaitFor polls it; on failure the current
        ' title is the assertion message.
        Assert.True(p.WaitFor(Function() p.Main.Text.Contains("DEMO MODE")), p.Main.Text)
    End Sub

    <Fact>
    Public Sub DemoExpiryAsksForActivationThenCloses()
        ' The program is closed so that the next Start reads the replaced copies of the demo
        ' clock.
        p.Close()
        ' the stored demo time is used up, as RwTitleTS stores it when the clock runs out
        Dim sSpent As String = (modRWCommon.RWCP_FIBO & " " & -modRWCommon.RWCP_NACCI)
        ' All four copies (two Title.txt files and two settings) get the same value. StartTests
        ' shows the clock is taken only when its copies agree.
        File.WriteAllText(Path.Combine(p.ProgramFolder, "Resource", "Title.txt"), sSpent)
        File.WriteAllText(Path.Combine(p.ProgramFolder, "Resource", "Font", "Title.txt"), sSpent)
        Interaction.SaveSetting("AgendaPrep", "Settings", "FilterTF", CStr(modRWCommon.RWCP_FIBO))
        Interaction.SaveSetting("AgendaPrep", "Settings", "FilterTN", CStr(-modRWCommon.RWCP_NACCI))
        Try
            p.Start()
            ' The action is empty because the expiry prompt opens from the start itself. Modals
            ' only has to find frmTitle and cancel it.
            Dim results As List(Of Object) = p.Modals(Sub()
                                                      End Sub,
                                                      Function(f) DirectCast(f, frmTitle).lblPrompt.Text & ProgramFixture.Later(DirectCast(f, frmTitle).btnCancel))
            Assert.StartsWith("AgendaPrep™ Demo has expired.", CStr(results(0)))
            ' Cancelling the expiry prompt ends the program.
            Assert.True(p.Join())
            Assert.Equal("AgendaPrep™ - JALTELIN ** DEMO PERIOD EXPIRED **", p.Main.Text)
        Finally
            ' These restore the state the fixture's constructor leaves: the shipped Title.txt, no
            ' Font copy and no clock settings. The restart then gives later tests a running
            ' program with a fresh demo clock.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Shipped", "Title.txt"), Path.Combine(p.ProgramFolder, "Resource", "Title.txt"), True)
            File.Delete(Path.Combine(p.ProgramFolder, "Resource", "Font", "Title.txt"))
            Interaction.DeleteSetting("AgendaPrep", "Settings", "FilterTF")
            Interaction.DeleteSetting("AgendaPrep", "Settings", "FilterTN")
            p.Start()
        End Try
    End Sub

    <Fact>
    Public Sub HelpWithoutItsPdfSaysTheDocumentationHasMoved()
        ' Box answers the message with OK and returns its text.
        Assert.Equal("Documentation has been moved, renamed, or deleted. Please email support@vendor.example or call (555) 555-0100.",
                     p.Box(Sub() p.Main.mnuHelpContents.PerformClick()))
    End Sub
End Class

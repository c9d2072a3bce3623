Imports System.IO
Imports System.Threading

''' <summary>
''' The program under test, started as it starts itself: its main window shown through its
''' default instance, on a UI thread of its own, with its settings under a fresh HOME and the
''' shipped Resource data beside it.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public Shared ReadOnly Home As String = Environment.GetEnvironmentVariable("HOME")
    Public ReadOnly ProgramFolder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
    Friend Main As frmMain
    Private uiThread As Thread
    ''' <summary>An exception that reached the program's message loop.</summary>
    Public Failure As Exception

    Public Sub New()
        If Not Home.EndsWith("AgendaPrep.Tests.home") Then Throw New InvalidOperationException("Run the tests with test.runsettings, which gives them a HOME of their own")
        If Directory.Exists(Home) Then Directory.Delete(Home, True)
        Directory.CreateDirectory(Home)
        Dim sResource As String = Path.Combine(ProgramFolder, "Resource")
        If Directory.Exists(sResource) Then Directory.Delete(sResource, True)
        Directory.CreateDirectory(Path.Combine(sResource, "Font"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Shipped", "Title.txt"), Path.Combine(sResource, "Title.txt"))
        Start()
    End Sub

    ''' <summary>Shows a new main window; its Load runs the program's start.</summary>
    Public Sub Start()
        Dim shown As New ManualResetEventSlim()
        ' What a new process starts with: no editor line table while the window is made, the
        ' demo clock starting now with no time shown yet, and no expiry or activation under way.
        ModGlobals.EditDimLines = 0
        modRWCommon.dtAppStart = Date.Now
        ModGlobals.FilterDT = ""
        ModGlobals.FilterXT = 1
        ModGlobals.FilterXA = 0
        modRWCommon.RwCpSet = 0
        uiThread = New Thread(Sub()
                                  AddHandler Application.ThreadException, Sub(sender, e)
                                                                              Failure = e.Exception
                                                                              shown.Set()
                                                                          End Sub
                                  Main = Global.AgendaPrep.My.MyProject.Forms.frmMain
                                  AddHandler Main.Shown, Sub() shown.Set()
                                  Application.Run(Main)
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        If Not shown.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("The main window did not show")
        If Failure IsNot Nothing Then Throw New InvalidOperationException("The program failed", Failure)
    End Sub

    ''' <summary>Closes the main window as a user does and waits for the program to end.</summary>
    Public Sub Close()
        Ui(Sub() Main.Close())
        If Not Join() Then Throw New TimeoutException("The program did not end")
    End Sub

    ''' <summary>Waits for the program to end; False if it still runs after 30 seconds.</summary>
    Public Function Join() As Boolean
        Return uiThread.Join(TimeSpan.FromSeconds(30))
    End Function

    ''' <summary>Runs code on the program's UI thread, failing on an exception its timer or events raised.</summary>
    Public Sub Ui(ByVal a As Action)
        Main.Invoke(a)
        If Failure IsNot Nothing Then
            Dim ex As Exception = Failure
            Failure = Nothing
            Throw New InvalidOperationException("The program failed", ex)
        End If
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Dim result As T = Nothing
        Ui(Sub() result = f())
        Return result
    End Function

    ''' <summary>
    ''' Runs an action that opens modal windows one after another, hands each to its answer on the
    ''' UI thread, waits for the action to end and returns what the answers returned.
    ''' </summary>
    Public Function Modals(ByVal action As Action, ByVal ParamArray answers() As Func(Of Form, Object)) As List(Of Object)
        Dim before As List(Of Form) = Ui(Function() Application.OpenForms.Cast(Of Form)().ToList())
        Dim running As IAsyncResult = Main.BeginInvoke(action)
        Dim results As New List(Of Object)
        For Each answer As Func(Of Form, Object) In answers
            Dim dialog As Form = Nothing
            Dim limit As Date = Date.Now.AddSeconds(30)
            While dialog Is Nothing
                If Date.Now > limit Then Throw New TimeoutException("No modal window opened")
                Thread.Sleep(50)
                dialog = TopModal(before)
            End While
            StopThumbnails(dialog)
            ' a window that closes and opens again hides and shows: two changes
            Dim changes As Integer = 0
            Dim counter As EventHandler = Sub() changes += 1
            results.Add(Ui(Function()
                               AddHandler dialog.VisibleChanged, counter
                               Return answer(dialog)
                           End Function))
            ' the answer closed its window, or opened another one over it, or it opened again
            While TopModal(before) Is dialog And changes < 2 And Date.Now < limit
                Thread.Sleep(50)
            End While
        Next
        If Not running.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The action did not end")
        Main.EndInvoke(running)
        Return results
    End Function

    ''' <summary>
    ''' Mono's file dialog draws the thumbnails of the pictures it lists from a thread that holds a
    ''' lock while the UI thread draws each one; a click that closes the dialog takes that lock on
    ''' the UI thread, and then both wait for ever. So the thumbnails are stopped first, here, once
    ''' the folder is listed: the dialog no longer holds them, and this thread ends them.
    ''' </summary>
    Private Sub StopThumbnails(ByVal dialog As Form)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim view As Control = Ui(Function() dialog.Controls.Cast(Of Control)().FirstOrDefault(Function(c) c.GetType().Name = "MWFFileView"))
        If view Is Nothing Then Return
        Dim field As Reflection.FieldInfo = view.GetType().GetField("thumbCreator", flags)
        Dim creator As Object = Nothing
        WaitFor(Function()
                    creator = field.GetValue(view)
                    field.SetValue(view, Nothing)
                    Return creator IsNot Nothing
                End Function)
        If creator IsNot Nothing Then creator.GetType().GetMethod("Stop").Invoke(creator, Nothing)
    End Sub

    Private Function TopModal(ByVal before As List(Of Form)) As Form
        Return Ui(Function() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible And f.Modal And Not before.Contains(f)))
    End Function

    Public Function Modal(ByVal action As Action, ByVal answer As Func(Of Form, Object)) As Object
        Return Modals(action, answer)(0)
    End Function

    ''' <summary>Runs an action that shows a message box, answers it and returns its text.</summary>
    Public Function Box(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As String
        Return CStr(Modal(action, Function(f)
                                      Dim sText As String = BoxText(f)
                                      f.DialogResult = reply
                                      Return sText
                                  End Function))
    End Function

    ''' <summary>Clicks a button of a modal window once the answer has returned, for a click that opens another.</summary>
    Public Shared Function Later(ByVal button As Button) As Object
        button.BeginInvoke(New Action(AddressOf button.PerformClick))
        Return Nothing
    End Function

    ''' <summary>Closes a modal window with the given result.</summary>
    Public Shared Function Answer(ByVal f As Form, ByVal reply As DialogResult) As Object
        f.DialogResult = reply
        Return Nothing
    End Function

    Public Shared Function BoxText(ByVal f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If field Is Nothing Then Return f.Text
        Return CStr(field.GetValue(f))
    End Function

    ''' <summary>The lines the program wrote to its log through RWBug and RWErr.</summary>
    Public Function LogLines() As String()
        Return File.ReadAllLines(Path.Combine(ProgramFolder, "Settings", Ui(Function() Global.AgendaPrep.My.MyProject.Application.Info.Title) & ".log"))
    End Function

    ''' <summary>Calls a control's own protected event raiser, as the window system does.</summary>
    Public Sub Raise(ByVal c As Control, ByVal sMethod As String, ByVal e As EventArgs)
        Ui(Sub() c.GetType().GetMethod(sMethod, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, New Object() {e}))
    End Sub

    ''' <summary>Waits up to ten seconds for the program's timer to bring a condition about.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(10)
        While Not Ui(condition)
            If Date.Now > limit Then Return False
            Thread.Sleep(50)
        End While
        Return True
    End Function

    ''' <summary>Clicks a button, check box or rollover button as the mouse does.</summary>
    Public Sub Click(ByVal c As Control)
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Clicks a check box, as the user does, until it is on or off.</summary>
    Public Sub SetChecked(ByVal box As CheckBox, ByVal bOn As Boolean)
        If Ui(Function() box.Checked) <> bOn Then Click(box)
    End Sub

    ''' <summary>Types text into the editor, key by key.</summary>
    Public Sub Type(ByVal sKeys As String)
        For Each ch As Char In sKeys
            Raise(Main.ctlEdit1, "OnKeyPress", New KeyPressEventArgs(ch))
        Next
    End Sub

    ''' <summary>Presses a command key (arrows, Backspace, Delete, Ctrl+letter) in the editor.</summary>
    Public Sub Press(ByVal keyData As Keys)
        Ui(Sub() GetType(ctlEdit).GetMethod("ProcessCmdKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Main.ctlEdit1, New Object() {New Message(), keyData}))
    End Sub

    ''' <summary>Puts text in the editor as unsaved, unfiltered typing with the caret at 1.</summary>
    Public Sub SetText(ByVal sText As String)
        Ui(Sub()
               Main.ctlEdit1.SetEditText(sText)
               ModGlobals.EditFileDirty = True
               ModGlobals.EditFileUnfiltered = True
           End Sub)
    End Sub

    Public Function Text() As String
        Return Ui(Function() ModGlobals.EditText)
    End Function

    ''' <summary>Picks a file in an open dialog as a user types its name and clicks Open.</summary>
    Public Shared Function PickFile(ByVal dialog As Form, ByVal sPath As String) As Object
        Dim controls As List(Of Control) = dialog.Controls.Cast(Of Control)().ToList()
        controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) And Not c.Text.Contains("(")).Text = sPath
        controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If uiThread IsNot Nothing AndAlso uiThread.IsAlive Then Close()
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

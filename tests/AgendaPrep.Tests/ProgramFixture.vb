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
        uiThread = New Thread(Sub()
                                  Main = Global.AgendaPrep.My.MyProject.Forms.frmMain
                                  AddHandler Main.Shown, Sub() shown.Set()
                                  Application.Run(Main)
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        If Not shown.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("The main window did not show")
    End Sub

    ''' <summary>Closes the main window as a user does and waits for the program to end.</summary>
    Public Sub Close()
        Ui(Sub() Main.Close())
        If Not uiThread.Join(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The program did not end")
    End Sub

    Public Sub Ui(ByVal a As Action)
        Main.Invoke(a)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    ''' <summary>
    ''' Runs an action that opens a modal window, hands that window to answer on the UI thread,
    ''' waits for the action to end and returns what answer returned.
    ''' </summary>
    Public Function Modal(ByVal action As Action, ByVal answer As Func(Of Form, Object)) As Object
        Dim before As List(Of Form) = Ui(Function() Application.OpenForms.Cast(Of Form)().ToList())
        Dim running As IAsyncResult = Main.BeginInvoke(action)
        Dim dialog As Form = Nothing
        Dim limit As Date = Date.Now.AddSeconds(30)
        While dialog Is Nothing
            If running.IsCompleted Then Throw New InvalidOperationException("No modal window opened")
            If Date.Now > limit Then Throw New TimeoutException("No modal window opened")
            Thread.Sleep(50)
            dialog = Ui(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible And Not before.Contains(f)))
        End While
        Dim result As Object = Ui(Function() answer(dialog))
        If Not running.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The action did not end")
        Main.EndInvoke(running)
        Return result
    End Function

    ''' <summary>Runs an action that shows a message box, answers it and returns its text.</summary>
    Public Function Box(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As String
        Return CStr(Modal(action, Function(f)
                                      Dim sText As String = BoxText(f)
                                      f.DialogResult = reply
                                      Return sText
                                  End Function))
    End Function

    Private Shared Function BoxText(ByVal f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If field Is Nothing Then Return f.Text
        Return CStr(field.GetValue(f))
    End Function

    ''' <summary>The lines the program wrote to its log through RWBug and RWErr.</summary>
    Public Function LogLines() As String()
        Return File.ReadAllLines(Path.Combine(ProgramFolder, "Settings", Ui(Function() Global.AgendaPrep.My.MyProject.Application.Info.Title) & ".log"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If uiThread IsNot Nothing AndAlso uiThread.IsAlive Then Close()
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

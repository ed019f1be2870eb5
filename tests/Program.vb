Imports System.Reflection
Imports YMDownloader.My

''' <summary>All tests share the one program in one collection, whose end stops the stand-in web sites.</summary>
<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of WebSites)
End Class

Public Class WebSites
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        StopWebSites()
    End Sub
End Class

''' <summary>
''' Starts the program once, through its own entry point, on a UI thread of its own, and lets the
''' tests run code on that thread (where its default form instances live) and wait for it.
''' </summary>
Friend Module Program
    Friend ReadOnly Downloads As String = Path.Combine(Path.GetTempPath(), "ymdownloader-tests-" & Process.GetCurrentProcess().Id)
    Friend ReadOnly Videos As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "videos")
    Private web As Process
    Private ReadOnly MainForm As Form = Start()

    ''' <summary>
    ''' As the README's start command does: the stand-in web sites answer as the HTTP proxy and
    ''' Mono loads the stand-in browser engine; downloads go to a folder of the test run's own.
    ''' </summary>
    Private Function Start() As Form
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        web = Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "web.exe")}"" {port} ""{Videos}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        web.StandardOutput.ReadLine()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Environment.SetEnvironmentVariable("XDG_DOWNLOAD_DIR", Downloads)
        Dim ui As New Thread(Sub() GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Do Until Application.OpenForms("Form1") IsNot Nothing
            If Not ui.IsAlive Then Throw New InvalidOperationException("The program did not start; is DISPLAY set?")
            Thread.Sleep(50)
        Loop
        Dim main = Application.OpenForms("Form1")
        ' Form1_Load creates XtraForm1; by then Form1 is built and is the default instance.
        Do Until CBool(main.Invoke(New Func(Of Boolean)(Function() main.Visible AndAlso Application.OpenForms("XtraForm1") IsNot Nothing)))
            Thread.Sleep(50)
        Loop
        Return main
    End Function

    Friend Sub StopWebSites()
        web.Kill()
    End Sub

    Friend ReadOnly Property Forms As MyProject.MyForms
        Get
            Return OnUi(Function() MyProject.Forms)
        End Get
    End Property

    Friend Function OnUi(Of T)(f As Func(Of T)) As T
        Return MainForm.Invoke(f)
    End Function

    Friend Sub OnUi(a As Action)
        MainForm.Invoke(a)
    End Sub

    ''' <summary>Runs an action that may open a message box, without waiting for it.</summary>
    Friend Sub Post(a As Action)
        MainForm.BeginInvoke(a)
    End Sub

    Friend Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until OnUi(condition)
            If Date.Now > until Then Return False
            Thread.Sleep(100)
        Loop
        Return True
    End Function

    ''' <summary>Puts a link on the clipboard and clicks the Url box, as a user pastes it.</summary>
    Friend Sub Paste(link As String)
        OnUi(Sub()
                 Forms.Form1.TextEdit1.Text = ""
                 Clipboard.SetText(link)
             End Sub)
        WaitFor(Function() Clipboard.GetText() = link)
        Post(Sub() Raise(Forms.Form1.TextEdit1, "OnClick", EventArgs.Empty))
    End Sub

    ''' <summary>Raises a control's event through its protected On method, as Windows Forms does.</summary>
    Friend Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    Friend Function Downloaded(name As String) As Boolean
        Return File.Exists(Path.Combine(Downloads, name))
    End Function

    ''' <summary>Waits for a message box, closes it and answers its text.</summary>
    Friend Function NextMessage() As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                    Return box IsNot Nothing
                End Function)
        If box Is Nothing Then Return Nothing
        Return OnUi(Function()
                        Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                        box.Close()
                        Return text
                    End Function)
    End Function
End Module

Imports System.Reflection
Imports YMDownloader.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once, through its own entry point, on a UI thread of its own, and lets the
''' tests run code on that thread (where its default form instances live) and wait for it.
''' </summary>
Friend Module Program
    Private ReadOnly MainForm As Form = Start()

    Private Function Start() As Form
        Dim ui As New Thread(Sub() GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Do Until Application.OpenForms("Form1") IsNot Nothing
            If Not ui.IsAlive Then Throw New InvalidOperationException("The program did not start; is DISPLAY set?")
            Thread.Sleep(50)
        Loop
        Dim main = Application.OpenForms("Form1")
        ' Form1 turns visible once its Load handlers have run.
        Do Until CBool(main.Invoke(New Func(Of Boolean)(Function() main.Visible)))
            Thread.Sleep(50)
        Loop
        Return main
    End Function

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

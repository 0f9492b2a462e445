Imports System.Threading

''' <summary>
''' Runs the programs' forms on one thread with a message loop of its own, as their
''' application framework does, and waits on them from the test's thread.
''' </summary>
Friend Module Ui
    Private invoker As Control

    Public Function Run(Of T)(work As Func(Of T)) As T
        Start()
        Return CType(invoker.Invoke(work), T)
    End Function

    Public Sub Run(work As Action)
        Start()
        invoker.Invoke(work)
    End Sub

    ''' <summary>Queues work that may open a modal window, without waiting for it.</summary>
    Public Sub Post(work As Action)
        Start()
        invoker.BeginInvoke(work)
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until Run(condition)
            If DateTime.Now > limit Then Throw New TimeoutException("the condition did not come true")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Closes the program's default Form1 and shows a new one, built from the current settings.</summary>
    Public Function NewForm1() As Capting.Form1
        Run(Sub()
                Dim old As Capting.Form1 = Capting.My.MyProject.Forms.Form1
                old.Close()
                old.Dispose()
                Capting.My.MyProject.Forms.Form1 = Nothing
                Capting.My.MyProject.Forms.Form1.Show()
            End Sub)
        Dim form As Capting.Form1 = Run(Function() Capting.My.MyProject.Forms.Form1)
        WaitFor(Function() form.StatusTxt.Text <> "アップデートを確認中")
        Return form
    End Function

    Private Sub Start()
        SyncLock GetType(Ui)
            If invoker IsNot Nothing Then Return
            Dim ready As New ManualResetEvent(False)
            Dim loopThread As New Thread(Sub()
                                             Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                                             invoker = New Control()
                                             Dim handle As IntPtr = invoker.Handle
                                             ready.Set()
                                             Application.Run()
                                         End Sub)
            loopThread.SetApartmentState(ApartmentState.STA)
            loopThread.IsBackground = True
            loopThread.Start()
            ready.WaitOne()
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("CAPTING_STUB_PORT"), "18080"))
        End SyncLock
    End Sub
End Module

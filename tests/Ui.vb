Imports System.Threading

''' <summary>
''' Runs the programs' forms on one thread with a message loop of its own, as their
''' application framework does, and waits on them from the test's thread.
''' </summary>
Friend Module Ui
    Private invoker As Control
    Private thrown As Exception

    Public ReadOnly Property OutDir As String
        Get
            Start()
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    Public Function Run(Of T)(work As Func(Of T)) As T
        Start()
        If Not invoker.InvokeRequired Then Return work()
        Dim result As IAsyncResult = invoker.BeginInvoke(work)
        If Not result.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("the forms' thread did not answer")
        Return CType(invoker.EndInvoke(result), T)
    End Function

    Public Sub Run(work As Action)
        Run(Function()
                work()
                Return True
            End Function)
    End Sub

    ''' <summary>Queues work that may open a modal window, without waiting for it.</summary>
    Public Sub Post(work As Action)
        Start()
        invoker.BeginInvoke(work)
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until Run(condition)
            If thrown IsNot Nothing Then Throw New InvalidOperationException("the forms' thread threw", Interlocked.Exchange(thrown, Nothing))
            If DateTime.Now > limit Then Throw New TimeoutException("the condition did not come true")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Closes the program's default Form1 and shows a new one, built from plain settings that
    ''' configure may change first.
    ''' </summary>
    Public Function NewForm1(Optional configure As Action(Of Capting.My.MySettings) = Nothing) As Capting.Form1
        With Capting.My.MySettings.Default
            .Shortcatkey = 0 : .Shorcatkey_name = ""
            .Activecapkey = 0 : .Activecapkey_name = ""
            .Hanicapkey = 0 : .Hanicapkey_name = ""
            .deletepass = "" : .captingkey = "" : .savedir = ""
            .localsave = False : .upflag = False : .clipcopy = False : .oepnbrowser = False : .hanimode_open = False
        End With
        If configure IsNot Nothing Then configure(Capting.My.MySettings.Default)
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

    Public Function OpenForm(typeName As String) As Form
        Return Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName))
    End Function

    ''' <summary>Waits for the message box that work opens, closes it and returns its text.</summary>
    Public Function MessageBoxText(work As Action) As String
        Post(work)
        WaitFor(Function() OpenForm("MessageBoxForm") IsNot Nothing)
        Return Run(Function()
                       Dim box As Form = OpenForm("MessageBoxForm")
                       Dim text As String = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                       box.Close()
                       Return text
                   End Function)
    End Function

    ''' <summary>Raises KeyDown on a control, as a key pressed in it does.</summary>
    Public Sub Press(target As Control, key As Keys)
        Run(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {New KeyEventArgs(key)}))
    End Sub

    ''' <summary>Sends input to the X display through xdotool, or asks it; returns what it prints.</summary>
    Public Function Xdotool(arguments As String) As String
        Using run As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text As String = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>Runs work with the services unreachable: the proxy points at a closed port.</summary>
    Public Sub Offline(work As Action)
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        Try
            work()
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    Public Function Md5Hex(text As String) As String
        Return BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes(text))).Replace("-", "").ToLower()
    End Function

    Private Sub Start()
        SyncLock GetType(Ui)
            If invoker IsNot Nothing Then Return
            ' The program's own domain names its folder with a trailing separator, which its paths
            ' rely on; the test runner's domain leaves it off.
            Dim setup As AppDomainSetup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
            If Not setup.ApplicationBase.EndsWith(IO.Path.DirectorySeparatorChar) Then setup.ApplicationBase &= IO.Path.DirectorySeparatorChar
            Dim ready As New ManualResetEvent(False)
            Dim loopThread As New Thread(Sub()
                                             Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                                             AddHandler Application.ThreadException, Sub(sender, e) thrown = e.Exception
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

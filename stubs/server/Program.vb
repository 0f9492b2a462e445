' Stand-in for the maker's HTTP services that Capting and CaptingUpdater call
' (capture-upload.example: up3.php, getcaptingkey.php, update.txt;
' updates.example: update.txt, update/gf.php). The programs reach it through
' http_proxy=http://127.0.0.1:PORT, so their URLs stay as they are.
' Settings (environment): CAPTING_STUB_PORT (18080), CAPTING_STUB_FILE (the file
' gf.php serves, by default Capting.exe beside this program). update.txt and
' accounts.txt (email, password, key; tab-separated) are read beside it, uploads
' are kept in its folder uploads.
Imports System.IO
Imports System.Net
Imports System.Text

Module Program
    Private ReadOnly baseDir As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly store As String = Path.Combine(baseDir, "uploads")

    Sub Main()
        Dim port As String = If(Environment.GetEnvironmentVariable("CAPTING_STUB_PORT"), "18080")
        Directory.CreateDirectory(store)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Console.WriteLine("listening on " & port)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim form As Specialized.NameValueCollection
        Using reader As New StreamReader(request.InputStream, Encoding.UTF8)
            form = Web.HttpUtility.ParseQueryString(reader.ReadToEnd())
        End Using
        Dim reply As Byte()
        Dim name As String = request.Url.AbsolutePath
        Console.WriteLine(request.HttpMethod & " " & request.Url.ToString())

        If name = "/capting/up3.php" Then
            Dim id As String = Guid.NewGuid().ToString("N")
            File.WriteAllBytes(Path.Combine(store, id & "." & form("type")), Convert.FromBase64String(form("data")))
            File.WriteAllLines(Path.Combine(store, id & ".txt"), {"deletepass:" & form("deletepass"), "capting_key:" & form("capting_key")})
            reply = Encoding.UTF8.GetBytes("http://" & request.Url.Host & "/capting/img/" & id & "." & form("type"))
        ElseIf name.StartsWith("/capting/img/") AndAlso File.Exists(Path.Combine(store, Path.GetFileName(name))) Then
            reply = File.ReadAllBytes(Path.Combine(store, Path.GetFileName(name)))
        ElseIf name = "/capting/getcaptingkey.php" Then
            Dim key As String = "error"
            For Each line As String In File.ReadAllLines(Path.Combine(baseDir, "accounts.txt"))
                Dim account As String() = line.Split(ControlChars.Tab)
                If account.Length = 3 AndAlso account(0) = form("email") AndAlso account(1) = form("password") Then key = account(2)
            Next
            reply = Encoding.UTF8.GetBytes(key)
        ElseIf name = "/capting/update.txt" Then
            Dim md5 As String = BitConverter.ToString(System.Security.Cryptography.MD5.Create().ComputeHash(File.ReadAllBytes(UpdateFile()))).Replace("-", "").ToLower()
            reply = Encoding.UTF8.GetBytes(File.ReadAllText(Path.Combine(baseDir, "update.txt")) & "md5:" & md5 & vbLf)
        ElseIf name = "/capting/update/gf.php" Then
            reply = Encoding.ASCII.GetBytes(Convert.ToBase64String(File.ReadAllBytes(UpdateFile())))
        Else
            context.Response.StatusCode = 404
            reply = New Byte() {}
        End If
        context.Response.OutputStream.Write(reply, 0, reply.Length)
    End Sub

    Private Function UpdateFile() As String
        Return If(Environment.GetEnvironmentVariable("CAPTING_STUB_FILE"), Path.Combine(baseDir, "Capting.exe"))
    End Function
End Module

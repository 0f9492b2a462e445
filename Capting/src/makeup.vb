Imports System.IO
Imports System.Net


Public Class Http
    Public Sub UploadValuesAsync(ByVal address As Uri, ByVal method As String, ByVal data As System.Collections.Specialized.NameValueCollection, ByVal userToken As Object)

    End Sub
    ''' <summary>
    ''' Turns off Timer1 and sets Form1.Afterset, then requires a non-empty delete password before
    ''' it posts anything. It reads img.png from the application folder, which Cap.normal and
    ''' Cap.active write, and sends it as a form POST. The request runs asynchronously, and
    ''' Completed restores the capture button and the timer once it finishes.
    ''' </summary>
    Public Sub Upload()

        Form1.Timer1.Enabled = False
        Form1.Afterset = True
        If My.Settings.deletepass = "" Then
            MessageBox.Show("削除パスワードは入力必須です")
            Exit Sub
        End If
        Form1.Capbutton.Enabled = False
        Form1.TextBox1.Text = "アップロード中です..."
        Form1.StatusTxt.Text = "アップロード中です..."
        Dim appPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        'バイナリ読み込み
        Dim fName As String = appPath + "img.png"
        Dim Bfile As New System.IO.FileStream(fName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        ' VB array bounds are inclusive, so a 1000-byte file needs an upper bound of 999 to get
        ' exactly 1000 slots.
        Dim Bimg(CType(Bfile.Length - 1, Integer)) As Byte
        Bfile.Read(Bimg, 0, CType(Bfile.Length, Integer))
        Bfile.Close()

        ' Base64 turns the binary PNG into text so it can travel as a form field, growing it by a
        ' third (3 bytes become 4 characters).
        Dim outdata As String = Convert.ToBase64String(Bimg)
        ' Header
        Dim wc As New WebClient
        Dim url As Uri = New Uri("http://capture-upload.example/capting/up3.php")

        ' POST data
        Dim data As New Collections.Specialized.NameValueCollection()
        data.Add("data", outdata)
        data.Add("deletepass", My.Settings.deletepass)
        data.Add("type", "png")
        data.Add("capting_key", My.Settings.captingkey)
        ' The handler is attached before the async call starts, so the completion event cannot be
        ' raised before anything is listening.
        AddHandler wc.UploadValuesCompleted, AddressOf Completed
        wc.UploadValuesAsync(url, "POST", data)
        wc.Dispose()
    End Sub

    ''' <summary>
    ''' On a transport error it only reports failure and restores the button and timer. Otherwise
    ''' the response body is taken as the result text, shown to the user, and optionally copied or
    ''' opened.
    ''' </summary>
    Private Sub Completed(ByVal sender As Object, ByVal e As System.Net.UploadValuesCompletedEventArgs)
        Net.ServicePointManager.Expect100Continue = False
        If e.Error IsNot Nothing Then
            Form1.TextBox1.Text = "アップロードに失敗しました"
            Form1.StatusTxt.Text = "アップロードに失敗しました"
            Form1.Capbutton.Enabled = True
            Form1.Timer1.Enabled = True
            Exit Sub
        End If
        Dim x As String = System.Text.Encoding.UTF8.GetString(e.Result)
        Form1.TextBox1.Text = x
        Form1.StatusTxt.Text = "アップロード完了"
        If My.Settings.clipcopy = True Then
            Clipboard.SetText(x)
        End If
        If My.Settings.oepnbrowser = True Then
            Dim link As Uri = Nothing
            ' Trim drops surrounding whitespace such as a trailing newline from the server. Only
            ' absolute http or https addresses reach Process.Start, so any other response text is
            ' never launched.
            If Uri.TryCreate(x.Trim(), UriKind.Absolute, link) AndAlso (link.Scheme = Uri.UriSchemeHttp OrElse link.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(link.AbsoluteUri)
            End If
        End If
        Form1.Capbutton.Enabled = True
        Form1.Timer1.Enabled = True
        ' End terminates the whole process, so in this mode the application exits after one
        ' successful upload.
        If Form1.hani_mode_open = True Then
            End
        End If


    End Sub

    ''' <summary>
    ''' Posts the email and password typed into Form3; the reply is handled in LoginCompleted.
    ''' </summary>
    Public Sub Login()
        Dim wc As New WebClient
        Dim url As Uri = New Uri("http://capture-upload.example/capting/getcaptingkey.php")

        ' POST data
        Dim data As New Collections.Specialized.NameValueCollection()
        data.Add("email", Form3.emai_box.Text)
        data.Add("password", Form3.password_box.Text)
        AddHandler wc.UploadValuesCompleted, AddressOf LoginCompleted
        wc.UploadValuesAsync(url, "POST", data)
        wc.Dispose()
    End Sub

    ''' <summary>
    ''' A reply of exactly "error" means the server rejected the account. Any other body is kept as
    ''' the key in settings and shown in Form1, and Form3 closes. On either failure Panel1 is shown
    ''' again so the user can retry.
    ''' </summary>
    Private Sub LoginCompleted(ByVal sender As Object, ByVal e As System.Net.UploadValuesCompletedEventArgs)
        If e.Error IsNot Nothing Then
            Form3.Panel1.Visible = True
            MessageBox.Show("ログインに失敗しました。通信を確認してください。")
            Exit Sub
        End If
        Dim x As String = System.Text.Encoding.UTF8.GetString(e.Result)
        If x = "error" Then
            Form3.Panel1.Visible = True
            MessageBox.Show("ログインに失敗しました。アカウントを確認してください。")
        Else
            My.Settings.captingkey = x
            Form1.captingkey_box.Text = x
            Form3.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sends an empty POST to the update text file; the reply is parsed in CheckUpdateCompleted.
    ''' </summary>
    Public Sub CheckUpdate()
        Dim wc As New WebClient
        Dim url As Uri = New Uri("http://capture-upload.example/capting/update.txt")

        ' POST data
        Dim data As New Collections.Specialized.NameValueCollection()
        AddHandler wc.UploadValuesCompleted, AddressOf CheckUpdateCompleted
        wc.UploadValuesAsync(url, "POST", data)
        wc.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the reply line by line, picking out "md5:" and "ver:" entries, and compares the
    ''' version number with the built-in one.
    ''' </summary>
    Private Sub CheckUpdateCompleted(ByVal sender As Object, ByVal e As System.Net.UploadValuesCompletedEventArgs)
        Dim UpdateMd5 As String = ""
        Dim UpdateVer As Integer
        Dim CaptingVer As Integer = 123 '123がVER1.2.3ひとまず。
        Dim data As String
        Dim sr As StringReader
        Dim slin As String = ""

        If e.Error IsNot Nothing Then
            Form1.StatusTxt.Text = "アップデートの確認に失敗しました"
            Exit Sub
        End If
        data = System.Text.Encoding.UTF8.GetString(e.Result)

        sr = New StringReader(data)

        Do While sr.Peek() > -1
            slin = sr.ReadLine()
            If slin.Contains("md5:") = True Then
                ' Remove(0, 4) drops the first four characters, so "md5:abc" gives "abc"; this
                ' assumes the tag starts the line.
                UpdateMd5 = slin.Remove(0, 4)
            ElseIf slin.Contains("ver:") = True Then
                ' For example, "ver:124" gives 124. A non-numeric value makes Integer.Parse throw
                ' a FormatException.
                UpdateVer = Integer.Parse(slin.Remove(0, 4))
            End If
        Loop
        ' If no "ver:" line arrives, UpdateVer stays 0, so no update is reported. With 124 against
        ' 123 the update button is shown.
        If CaptingVer < UpdateVer Then
            Form1.StatusTxt.Text = "新しいバージョンのCaptingがあります。"
            Form1.updbut.Visible = True
        Else
            Form1.StatusTxt.Text = "アップデートはありません"
        End If

    End Sub
End Class

''' <summary>
''' Captures part of the screen into a bitmap, displays it in Form4, and saves it as img.png in the
''' application folder for upload, plus a timestamped copy when local saving is checked.
''' </summary>
Public Class Cap
    <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function
    <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
    Private Shared Function GetWindowRect(ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Integer
    End Function

    ' RECT構造体の宣言
    Private Structure RECT
        ' ウィンドウの左上隅のX座標
        Public left As Integer
        ' ウィンドウの左上隅のY座標
        Public top As Integer
        ' ウィンドウの右下隅のX座標
        Public right As Integer
        ' ウィンドウの右下隅のY座標
        Public bottom As Integer
    End Structure


    Private Declare Function GetWindowRect Lib "user32" () As Long
    ''' <summary>
    ''' Captures the area inside Form1 by trimming the borders. For an 800x600 form at (100,100),
    ''' the bitmap is 784x513 and is copied from screen point (108,156). This path never uploads.
    ''' </summary>
    Public Sub normal()
        Dim screenShot As Bitmap
        screenShot = New Bitmap(Form1.Width - 16, Form1.Height - 64 - 23, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim graphicScr As Graphics = Graphics.FromImage(screenShot)
        graphicScr.CopyFromScreen(New Point(Form1.Location.X + 8, Form1.Location.Y + 56), New Point(0, 0), screenShot.Size)
        graphicScr.Dispose()
        Dim appPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Form4.PictureBox1.Image = screenShot
        Form4.PictureBox1.Image.Save(appPath & "img.png", System.Drawing.Imaging.ImageFormat.Png)
        If Form1.localsave.Checked = True Then
            Dim imageDate As DateTime = DateTime.Now
            ' The name has one-second resolution, so two captures within the same second write to
            ' the same file.
            Dim dateFileName As String = imageDate.ToString("yyyy_MM_dd_HH_mm_ss")
            Form4.PictureBox1.Image.Save(Form1.savedir & dateFileName & ".png", System.Drawing.Imaging.ImageFormat.Png)
        End If
    End Sub

    ''' <summary>
    ''' Captures the bounds of the current foreground window. Form1 is moved out to the primary
    ''' screen's far corner during the copy and put back afterwards, and its transparency key is
    ''' cleared until the end.
    ''' </summary>
    Public Sub active()
        Dim oldpos As Point = Form1.Location
        Dim hWnd As IntPtr = GetForegroundWindow()
        Dim r As RECT = New RECT

        GetWindowRect(hWnd, r)
        Dim screenShot As Bitmap
        ' The size comes from the window rectangle; left 100, top 50, right 900, bottom 650 gives
        ' 800x600.
        screenShot = New Bitmap(r.right - r.left, r.bottom - r.top, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        Dim graphicScr As Graphics = Graphics.FromImage(screenShot)
        If Form1.WindowState <> FormWindowState.Minimized Then
            Form1.Location = New Point(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
        End If
        Form1.TransparencyKey = Color.Empty
        graphicScr.CopyFromScreen(New Point(r.left, r.top), New Point(0, 0), screenShot.Size)
        graphicScr.Dispose()
        Dim appPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Form4.PictureBox1.Image = screenShot
        Form4.PictureBox1.Image.Save(appPath & "img.png", System.Drawing.Imaging.ImageFormat.Png)
        Form1.Location = oldpos
        ' The upload reads img.png, so it must come after the save above.
        If Form1.uploadcheck.Checked = True Then
            Dim http As Http = New Http
            http.Upload()
        End If

        If Form1.localsave.Checked = True Then
            Dim imageDate As DateTime = DateTime.Now
            Dim dateFileName As String = imageDate.ToString("yyyy_MM_dd_HH_mm_ss")
            Form4.PictureBox1.Image.Save(Form1.savedir & dateFileName & ".png", System.Drawing.Imaging.ImageFormat.Png)
        End If
        ' Restores Timer1 after the capture path; Upload disables it again if it runs.
        Form1.Timer1.Enabled = True
        Form1.TransparencyKey = SystemColors.ControlDarkDark

    End Sub

End Class

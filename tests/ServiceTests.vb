Imports System.IO

Public Class ServiceTests
    ''' <summary>
    ''' The stub server keeps uploads in an uploads folder beside itself, so this is its store when
    ''' it runs from the tests' folder.
    ''' </summary>
    Private ReadOnly uploads As String = Path.Combine(Ui.OutDir, "uploads")

    <Fact>
    Public Sub UploadSendsTheCaptureAndShowsCopiesTheUrlThatServesIt()
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s)
                                                    s.deletepass = Ui.Md5Hex("secret")
                                                    s.captingkey = "key-1"
                                                    s.upflag = True
                                                    s.clipcopy = True
                                                End Sub)
        Ui.Run(Sub() form.Capbutton.PerformClick())
        Ui.WaitFor(Function() form.StatusTxt.Text = "アップロード完了")
        Dim url As String = Ui.Run(Function() form.TextBox1.Text)
        Assert.Equal(url, Ui.Run(Function() Clipboard.GetText()))
        ' WebClient goes through the default proxy that Ui aimed at the stub, which serves
        ' /capting/img/ from its store, so the download must equal the local img.png byte for
        ' byte.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Ui.OutDir, "img.png")), New Net.WebClient().DownloadData(url))
        ' The stub names each upload with a GUID and writes the sent fields into a .txt of the
        ' same name, so the URL's file name leads to them.
        Dim sent As String = File.ReadAllText(Path.Combine(uploads, Path.GetFileNameWithoutExtension(url) & ".txt"))
        ' deletepass travels as the stored MD5 hex, not as the plain password.
        Assert.Contains("deletepass:" & Ui.Md5Hex("secret"), sent)
        Assert.Contains("capting_key:key-1", sent)
        ' With the proxy on a closed port the upload fails, and the capture button and Timer1 must
        ' both be usable again afterwards.
        Ui.Offline(Sub()
                       Ui.Run(Sub() form.Capbutton.PerformClick())
                       Ui.WaitFor(Function() form.StatusTxt.Text = "アップロードに失敗しました" AndAlso form.Capbutton.Enabled AndAlso form.Timer1.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub UploadWithoutADeletePasswordSaysSoAndSendsNothing()
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s) s.upflag = True)
        Dim before As Integer = Directory.GetFiles(uploads).Length
        Assert.Equal("削除パスワードは入力必須です", Ui.MessageBoxText(Sub() form.Capbutton.PerformClick()))
        ' The wait lets any upload that had started anyway reach the stub before the files are
        ' counted again.
        Threading.Thread.Sleep(500)
        Assert.Equal(before, Directory.GetFiles(uploads).Length)
        Assert.Equal("", Ui.Run(Function() form.TextBox1.Text))
    End Sub

    <Fact>
    Public Sub SettingsPanelStoresANewPasswordAsMd5AndKeepsAnUnchangedOrEmptyBox()
        Dim form As Capting.Form1 = Ui.NewForm1()
        Ui.Run(Sub()
                   form.Button3.PerformClick()
                   form.set_pass.Text = "パスワード"
                   ' Closing the panel with Button3 stores the box's text as the lowercase hex MD5
                   ' of its UTF-8 bytes, 32 characters long.
                   form.Button3.PerformClick()
               End Sub)
        Assert.Equal(Ui.Md5Hex("パスワード"), Capting.My.MySettings.Default.deletepass)
        Ui.Run(Sub()
                   form.Button3.PerformClick()
                   Assert.Equal(Ui.Md5Hex("パスワード"), form.set_pass.Text)
                   ' Reopening shows the stored hash itself. Closing with it unchanged must not
                   ' hash it again, and closing with an empty box keeps the old value.
                   form.Button3.PerformClick()
                   form.Button3.PerformClick()
                   form.set_pass.Text = ""
                   form.Button3.PerformClick()
               End Sub)
        Assert.Equal(Ui.Md5Hex("パスワード"), Capting.My.MySettings.Default.deletepass)
    End Sub

    <Fact>
    Public Sub LoginStoresTheAccountsKeyAndAWrongAccountIsRefused()
        ' The first line of accounts.txt holds the email, password and key separated by tabs, as
        ' the stub reads them.
        Dim account As String() = File.ReadAllLines(Path.Combine(Ui.OutDir, "accounts.txt"))(0).Split(ControlChars.Tab)
        Dim form As Capting.Form1 = Ui.NewForm1()
        Ui.Run(Sub()
                   form.Button3.PerformClick()
                   form.getcaptingkey.PerformClick()
               End Sub)
        ' getcaptingkey opens the login window, which is found among the open forms by its type
        ' name.
        Dim login As Capting.Form3 = CType(Ui.OpenForm("Form3"), Capting.Form3)
        Ui.Run(Sub()
                   login.emai_box.Text = account(0)
                   login.password_box.Text = account(1) & "x"
               End Sub)
        ' Enter in the password box logs in as the button does. The stub answers "error" for any
        ' account it does not hold, and the window stays open with its panel visible.
        Assert.Equal("ログインに失敗しました。アカウントを確認してください。", Ui.MessageBoxText(Sub() Ui.Press(login.password_box, Keys.Enter)))
        Assert.True(Ui.Run(Function() login.Panel1.Visible))
        ' A request that cannot reach the server gives a different message from a refused account.
        Ui.Offline(Sub() Assert.Equal("ログインに失敗しました。通信を確認してください。", Ui.MessageBoxText(Sub() login.loggin_but.PerformClick())))
        Assert.True(Ui.Run(Function() login.Panel1.Visible))
        Ui.Run(Sub()
                   login.password_box.Text = account(1)
                   login.loggin_but.PerformClick()
               End Sub)
        ' A successful login closes and disposes Form3, stores the key and shows it in Form1.
        Ui.WaitFor(Function() login.IsDisposed)
        Assert.Equal(account(2), Capting.My.MySettings.Default.captingkey)
        Assert.Equal(account(2), Ui.Run(Function() form.captingkey_box.Text))
    End Sub

    <Fact>
    Public Sub UpdateCheckShowsTheUpdateButtonOnlyForANewerVersion()
        Dim info As String = Path.Combine(Ui.OutDir, "update.txt")
        Dim served As String = File.ReadAllText(info)
        Dim form As Capting.Form1 = Ui.NewForm1()
        ' The served update.txt, with the md5 line the stub appends, counts as newer than the
        ' running version.
        Assert.Equal("新しいバージョンのCaptingがあります。", Ui.Run(Function() form.StatusTxt.Text))
        Assert.True(Ui.Run(Function() form.updbut.Visible))
        Try
            ' With the version set to 123, the check reports no update and the button stays
            ' hidden.
            File.WriteAllText(info, "ver:123" & vbLf)
            form = Ui.NewForm1()
            Assert.Equal("アップデートはありません", Ui.Run(Function() form.StatusTxt.Text))
            Assert.False(Ui.Run(Function() form.updbut.Visible))
            ' The check happens while NewForm1 builds the form, so that call itself must run
            ' offline.
            Ui.Offline(Sub() form = Ui.NewForm1())
            Assert.Equal("アップデートの確認に失敗しました", Ui.Run(Function() form.StatusTxt.Text))
        Finally
            ' Restores the file so that later tests see the served version again.
            File.WriteAllText(info, served)
        End Try
    End Sub

    <Fact>
    Public Sub UpdaterSaysSoWhenARequestFails()
        Ui.Offline(Sub()
                       ' Call discards the results. Each request made through the updater's Http
                       ' class reports its failure in a message box.
                       Assert.Equal("アップデートに失敗しました", Ui.MessageBoxText(Sub() Call New CaptingUpdater.Http().getUpdateInfo()))
                       Assert.Equal("アップデートに失敗しました", Ui.MessageBoxText(Sub() Call New CaptingUpdater.Http().getUpdateFile()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub UpdaterShowsTheInfoLinesAndWritesTheServedCaptingBesideItself()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "capting-updater-" & Guid.NewGuid().ToString("N"))).FullName
        ' The updater runs from a fresh folder holding copies of the assemblies it loads, so the
        ' Capting.exe it writes there can be told apart from the one in OutDir.
        For Each name As String In Directory.GetFiles(Ui.OutDir, "*.dll").Concat({"CaptingUpdater.exe", "CaptingUpdater.exe.config"})
            File.Copy(Path.Combine(Ui.OutDir, Path.GetFileName(name)), Path.Combine(folder, Path.GetFileName(name)))
        Next
        ' The first line of update.txt that does not start with ver: is expected as the title of
        ' an updater window.
        Dim line As String = File.ReadAllLines(Path.Combine(Ui.OutDir, "update.txt")).First(Function(l) Not l.StartsWith("ver:"))
        Dim start As New ProcessStartInfo("mono", "CaptingUpdater.exe") With {.UseShellExecute = False, .WorkingDirectory = folder}
        ' The child process does not share this process's DefaultWebProxy, so the stub's address
        ' is handed to it through http_proxy.
        start.EnvironmentVariables("http_proxy") = CType(Net.WebRequest.DefaultWebProxy, Net.WebProxy).Address.ToString()
        Using updater As Process = Process.Start(start)
            Try
                Dim written As String = Path.Combine(folder, "Capting.exe")
                Dim expected As Byte() = File.ReadAllBytes(Path.Combine(Ui.OutDir, "Capting.exe"))
                ' The stub's gf.php serves the Capting.exe beside it unless CAPTING_STUB_FILE is
                ' set, so the written file must match the one in OutDir.
                Ui.WaitFor(Function() File.Exists(written) AndAlso File.ReadAllBytes(written).SequenceEqual(expected))
                Assert.NotEqual("", Ui.Xdotool("search --name """ & line & """").Trim())
            Finally
                ' The updater is killed in Finally so that it never outlives the test.
                updater.Kill()
            End Try
        End Using
    End Sub
End Class

' Main form that polls three user-set hotkeys on Timer1. On a hit it calls Cap.normal (then
' Http.Upload when uploads are ticked), calls Cap.active, or hides itself behind an owned Form2.
' Hotkeys, save folder, options and a hashed delete password live in My.Settings, and the fields
' below copy the hotkeys and folder at construction so the timer never rereads settings. A
' settings panel (Panel4), toggled by Button3, stops the timer while it is open, and closing it
' sets Afterset so the next hotkey hit is swallowed. Form2's FormClosing handler restores the
' timer and this form's opacity.
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Text

Public Class Form1
    Public Const imgdata = ""
    Public deletepassfocusflag As Boolean = False

    ''' <summary>
    ''' Each holds a Keys value with its modifier bits, as stored by the KeyDown handlers below; 0
    ''' means no key is set, which is what Escape writes.
    ''' </summary>
    Public shorcatkey_id As Integer = My.Settings.Shortcatkey
    Public activecapkey_id As Integer = My.Settings.Activecapkey
    Public hanicapkey_id As Integer = My.Settings.Hanicapkey

    ''' <summary>
    ''' Set when the settings panel closes; the next hotkey hit in Timer1_Tick, or the hani-mode
    ''' check in Form1_Load, clears it instead of acting, so exactly one hit after closing the panel
    ''' is ignored.
    ''' </summary>
    Public Afterset As Boolean = False
    Public savedir As String = My.Settings.savedir
    Public hani_mode_open As Boolean = My.Settings.hanimode_open

    Private count As Integer = 0
    Private state As Integer

    Private Declare Function GetKeyState Lib "User32.dll" (ByVal Key As Integer) As Long
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Keys) As Short

#Region "キー登録"
    ''' <summary>
    ''' Builds a display name such as "Shift+Control+A" for Keys.A Or Keys.Shift Or Keys.Control:
    ''' the modifier bits format as "Shift, Control", commas become plus signs and spaces are
    ''' removed, then the key code is appended after a plus. When the key code is itself a modifier
    ''' key or None, only the modifier part is returned, so Ctrl pressed alone gives "Control" and
    ''' None with no modifiers gives Nothing.
    ''' </summary>
    Public Function GetKeyString(ByVal avKeyData As Keys) As String

        Dim lsKeyString As String = Nothing

        If 0 <> (CInt(avKeyData) And CInt(Keys.Modifiers)) Then
            Dim listr As String = (avKeyData And Keys.Modifiers).ToString()
            listr = listr.Replace(",", "+")
            listr = listr.Replace(" ", "")

            lsKeyString = listr
        End If

        Select Case avKeyData And Keys.KeyCode
            Case Keys.Menu
            Case Keys.ShiftKey, Keys.Shift
            Case Keys.ControlKey, Keys.Control
            Case Keys.None
            Case Else
                If Not String.IsNullOrEmpty(lsKeyString) Then
                    lsKeyString = lsKeyString & "+"
                End If

                lsKeyString = lsKeyString & (avKeyData And Keys.KeyCode).ToString()
        End Select

        Return lsKeyString

    End Function
#End Region

    Private Sub Capbutton_Click(sender As System.Object, e As System.EventArgs) Handles Capbutton.Click
        ' Does the same work as the plain-capture hotkey but without the Afterset check; the
        ' button is disabled while the settings panel is open.
        Dim http As New Http

        Dim cap As New Cap
        cap.normal()
        '上記クラスを使う場合は、Dimで宣言して、Capを使いたい所でnewする

        If uploadcheck.Checked Then
            http.Upload()

        End If

        If localsave.Checked Then

        End If
    End Sub


    ''' <summary>
    ''' Toggles the settings panel. Opening disables the capture controls and stops Timer1 so
    ''' hotkeys aren't polled while keys are being assigned; closing stores the options, re-enables
    ''' the controls and restarts the timer.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        If Panel4.Visible = True Then

            ' An empty box only warns when no password was ever stored; either way the panel still
            ' closes and the stored value is kept.
            If set_pass.Text = "" Then
                If My.Settings.deletepass = "" Then
                    MessageBox.Show("削除パスワードは必須です")

                End If
            Else

                ' The box is prefilled with the stored hash, so unchanged text means the password
                ' wasn't edited and must not be hashed a second time.
                If set_pass.Text = My.Settings.deletepass Then

                Else

                    Dim inputbyte As Byte() = System.Text.Encoding.UTF8.GetBytes(set_pass.Text)
                    Dim provider As New MD5CryptoServiceProvider
                    Dim outputbyte As Byte() = provider.ComputeHash(inputbyte)
                    provider.Clear()

                    ' The 16 MD5 bytes become 32 lowercase hex digits: BitConverter gives
                    ' "AB-CD-…", which is lowercased and stripped of its dashes.
                    Dim outputstr As String = BitConverter.ToString(outputbyte).ToLower().Replace("-", "")
                    '16進数の表現か
                    My.Settings.deletepass = outputstr
                End If
            End If

            localsave.Enabled = True
            uploadcheck.Enabled = True
            Capbutton.Enabled = True
            TextBox1.Enabled = True
            Panel4.Visible = False

            ' Re-arms set_pass_GotFocus so the box is cleared again the next time the panel is
            ' used.
            deletepassfocusflag = False

            My.Settings.clipcopy = clipcopyflg.Checked

            My.Settings.hanimode_open = hanimode_open.Checked
            My.Settings.oepnbrowser = browseropen.Checked

            Afterset = True
            Timer1.Enabled = True

        Else
            localsave.Enabled = False
            uploadcheck.Enabled = False
            Capbutton.Enabled = False
            TextBox1.Enabled = False
            Panel4.Visible = True

            Timer1.Enabled = False

            ' Shows the stored hash, not the password; Button3 compares against this text on
            ' close.
            set_pass.Text = My.Settings.deletepass

        End If

    End Sub
    Private Sub set_pass_GotFocus(sender As Object, e As EventArgs) Handles set_pass.GotFocus
        ' Only the first focus after the panel opens empties the box, so the user types a fresh
        ' password instead of editing the hash.
        If set_pass.Focus Then
            'if文が真なら
            If deletepassfocusflag = False Then

                set_pass.Text = ""
                '四角の中身全消し
                deletepassfocusflag = True
            End If
        End If
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Turns off the Expect: 100-continue header for web requests made through
        ' ServicePointManager.
        System.Net.ServicePointManager.Expect100Continue = False

        Dim http As New Http

        Dim appPath As String = System.AppDomain.CurrentDomain.BaseDirectory

        ' Falls back to a saveimg folder under the program's base directory when the saved folder
        ' is missing, creating it if needed; the path keeps a trailing separator, and the fallback
        ' is not written back to My.Settings.
        If System.IO.Directory.Exists(savedir) Then
        Else

            If System.IO.Directory.Exists(appPath & "saveimg" & Path.DirectorySeparatorChar) Then
                savedir = appPath & "saveimg" & Path.DirectorySeparatorChar
                folderselect_box.Text = appPath & "saveimg" & Path.DirectorySeparatorChar

            Else

                '存在しない場合はフォルダ作成をする
                System.IO.Directory.CreateDirectory(appPath & "saveimg" & Path.DirectorySeparatorChar)
                savedir = appPath & "saveimg" & Path.DirectorySeparatorChar
                folderselect_box.Text = appPath & "saveimg" & Path.DirectorySeparatorChar

            End If
        End If

        localsave.Checked = My.Settings.localsave
        uploadcheck.Checked = My.Settings.upflag

        clipcopyflg.Checked = My.Settings.clipcopy


        ' An empty stored name means no hotkey, which is what the Escape branches of the KeyDown
        ' handlers write.
        If My.Settings.Shorcatkey_name = "" Then
            set_shorcatkey.Text = "未設定"
        Else
            set_shorcatkey.Text = My.Settings.Shorcatkey_name

        End If

        If My.Settings.Activecapkey_name = "" Then
            set_activecapkey.Text = "未設定"
        Else
            set_activecapkey.Text = My.Settings.Activecapkey_name

        End If

        If My.Settings.Hanicapkey_name = "" Then
            set_hanicapkey.Text = "未設定"
        Else
            set_hanicapkey.Text = My.Settings.Hanicapkey_name

        End If

        set_pass.Text = My.Settings.deletepass


        folderselect_box.Text = savedir

        captingkey_box.Text = My.Settings.captingkey

        browseropen.Checked = My.Settings.oepnbrowser
        hanimode_open.Checked = My.Settings.hanimode_open

        ' With the option on, startup opens Form2 at once with this form invisible and the timer
        ' stopped; Form2_Closed undoes both.
        If hani_mode_open = True Then
            If Afterset = True Then
                Afterset = False
            Else
                Opacity = 0
                Dim box1 As New Form2

                AddHandler box1.FormClosing, New FormClosingEventHandler(AddressOf Form2_Closed)
                box1.Owner = Me
                Timer1.Enabled = False
                box1.Show()

            End If

        End If
        With http
            .CheckUpdate()
        End With
    End Sub

    ''' <summary>
    ''' A hotkey holds a key code and the modifiers it was set with. It is down when the key and
    ''' each of those modifiers are.
    ''' </summary>
    Private Function HotkeyDown(ByVal id As Keys) As Boolean
        Return GetAsyncKeyState(id And Keys.KeyCode) <> 0 AndAlso
            ((id And Keys.Shift) = 0 OrElse GetAsyncKeyState(Keys.ShiftKey) <> 0) AndAlso
            ((id And Keys.Control) = 0 OrElse GetAsyncKeyState(Keys.ControlKey) <> 0) AndAlso
            ((id And Keys.Alt) = 0 OrElse GetAsyncKeyState(Keys.Menu) <> 0)
    End Function

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' A new Cap and Http are made on every tick whether or not a hotkey is down. The three
        ' checks are independent, so a key matching several hotkeys runs each action in the same
        ' tick, though a pending Afterset is spent on the first match.
        Dim cap As New Cap
        Dim http As New Http

        count = count + 1

        ' Polled every 10 ms by Timer1. Any nonzero GetAsyncKeyState result counts as a hit, so a
        ' held key can fire again on a later tick. A hotkey set with modifiers also needs them down.
        If HotkeyDown(shorcatkey_id) Then
            If Afterset = True Then
                Afterset = False
            Else
                cap.normal()

                If uploadcheck.Checked Then
                    http.Upload()
                End If
            End If
        End If
        If HotkeyDown(activecapkey_id) Then
            If Afterset = True Then
                Afterset = False
            Else
                Timer1.Enabled = False
                cap.active()
            End If
        End If

        If HotkeyDown(hanicapkey_id) Then
            If Afterset = True Then
                Afterset = False
            Else
                ' Same steps as the startup path in Form1_Load: hide, show the owned Form2, and
                ' stop polling until Form2 closes.
                Opacity = 0
                Dim box1 As New Form2

                AddHandler box1.FormClosing, New FormClosingEventHandler(AddressOf Form2_Closed)
                box1.Owner = Me
                Timer1.Enabled = False
                box1.Show()
            End If

        End If
    End Sub

    Private Sub set_shorcatkey_Click(sender As System.Object, e As System.EventArgs) Handles set_shorcatkey.Click

        ' The overlay textbox takes focus so its KeyDown receives the next key press together with
        ' its modifiers.
        set_shorcatkey_txtbox.Visible = True
        set_shorcatkey_txtbox.Text = "キーを押してください(Escでキャンセル)"
        set_shorcatkey_txtbox.Focus()

    End Sub

    Private Sub set_shorcatkey_txtbox_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles set_shorcatkey_txtbox.KeyDown

        ' Escape, with or without modifiers, always clears the hotkey to 0 and an empty name, so
        ' Escape itself can't be assigned.
        If e.KeyCode = Keys.Escape Then
            set_shorcatkey.Text = "未設定"
            My.Settings.Shortcatkey = 0
            My.Settings.Shorcatkey_name = ""

            shorcatkey_id = 0

        Else

            set_shorcatkey.Text = GetKeyString(e.KeyData)

            ' The key code and its modifiers are saved for polling, as the displayed name from
            ' GetKeyString shows them.
            My.Settings.Shortcatkey = e.KeyData
            My.Settings.Shorcatkey_name = GetKeyString(e.KeyData)

            shorcatkey_id = e.KeyData
        End If

        set_shorcatkey_txtbox.Visible = False

    End Sub

    Private Sub set_activecapkey_Click(sender As System.Object, e As System.EventArgs) Handles set_activecapkey.Click
        set_activecapkey_txtbox.Visible = True
        set_activecapkey_txtbox.Text = "キーを押してください"
        set_activecapkey_txtbox.Focus()
    End Sub

    Private Sub set_activecapkey_txtbox_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles set_activecapkey_txtbox.KeyDown

        If e.KeyCode = Keys.Escape Then
            set_activecapkey.Text = "未設定"
            My.Settings.Activecapkey = 0
            My.Settings.Activecapkey_name = ""

            activecapkey_id = 0
        Else

            set_activecapkey.Text = GetKeyString(e.KeyData)

            ' As with the shortcut key, the full KeyData including modifiers is kept, so
            ' HotkeyDown requires those modifiers too.
            My.Settings.Activecapkey = e.KeyData
            My.Settings.Activecapkey_name = GetKeyString(e.KeyData)

            activecapkey_id = e.KeyData
        End If

        set_activecapkey_txtbox.Visible = False
    End Sub

    Private Sub set_hanicapkey_Click(sender As System.Object, e As System.EventArgs) Handles set_hanicapkey.Click
        set_hanicapkey_txtbox.Visible = True
        set_hanicapkey_txtbox.Text = "キーを押してください"
        set_hanicapkey_txtbox.Focus()
    End Sub

    Private Sub set_hanicapkey_txtbox_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles set_hanicapkey_txtbox.KeyDown
        If e.KeyCode = Keys.Escape Then
            set_hanicapkey.Text = "未設定"
            My.Settings.Hanicapkey = 0
            My.Settings.Hanicapkey_name = ""

            hanicapkey_id = 0
        Else

            set_hanicapkey.Text = GetKeyString(e.KeyData)

            ' A value equal to another hotkey is accepted; Timer1_Tick would then run both actions
            ' on the same press.
            My.Settings.Hanicapkey = e.KeyData
            My.Settings.Hanicapkey_name = GetKeyString(e.KeyData)

            hanicapkey_id = e.KeyData
        End If

        set_hanicapkey_txtbox.Visible = False
    End Sub

    Private Sub localsave_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles localsave.CheckedChanged
        ' Saved on every change, unlike the panel options that Button3 saves only when the panel
        ' closes.
        My.Settings.localsave = localsave.Checked
    End Sub

    Private Sub uploadcheck_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uploadcheck.CheckedChanged
        My.Settings.upflag = uploadcheck.Checked
    End Sub

    ''' <summary>
    ''' Hooked to Form2's FormClosing in both places Form2 is opened; it restarts polling and makes
    ''' this form visible again.
    ''' </summary>
    Private Sub Form2_Closed(ByVal sender As Object, ByVal e As EventArgs)
        Timer1.Enabled = True
        Opacity = 1

    End Sub

    Private Sub folderselect_Click(sender As System.Object, e As System.EventArgs) Handles folderselect.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' The separator is appended so the stored folder has the same trailing-separator form
            ' as the saveimg fallback in Form1_Load.
            folderselect_box.Text = FolderBrowserDialog1.SelectedPath & Path.DirectorySeparatorChar
            My.Settings.savedir = FolderBrowserDialog1.SelectedPath & Path.DirectorySeparatorChar
            savedir = FolderBrowserDialog1.SelectedPath & Path.DirectorySeparatorChar
        End If
    End Sub

    Private Sub Get_Captingkey_Click(sender As System.Object, e As System.EventArgs) Handles getcaptingkey.Click
        ' Form3 is opened through its default instance, so clicks while it is open show the same
        ' window.
        Form3.Show()
    End Sub

    Private Sub updbut_Click(sender As System.Object, e As System.EventArgs) Handles updbut.Click
        ' The updater is started from this program's folder. Closing the main form ends the
        ' program and saves the settings.
        Process.Start(System.AppDomain.CurrentDomain.BaseDirectory & "CaptingUpdater.exe")
        Me.Close()
    End Sub
End Class

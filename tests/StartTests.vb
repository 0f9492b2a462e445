''' <summary>
''' Builds Form1 from stored settings (an active-capture key name, an MD5 delete password, a save
''' folder, a key and the local-save flag) and checks on the forms' thread that each control shows
''' its value. The shortcut key, left at 0, reads 未設定, and the password box shows the stored hash as
''' it is. After 300 ms the form must still be visible, with Timer1 running, although no key code is
''' set.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Form1LoadsStoredSettingsIntoItsControls()
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "capting-start")).FullName & IO.Path.DirectorySeparatorChar
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s)
                                                    s.Activecapkey_name = "F8"
                                                    s.deletepass = Ui.Md5Hex("secret")
                                                    s.savedir = folder
                                                    s.captingkey = "key-1"
                                                    s.localsave = True
                                                End Sub)
        Ui.Run(Sub()
                   Assert.Equal("未設定", form.set_shorcatkey.Text)
                   Assert.Equal("F8", form.set_activecapkey.Text)
                   Assert.Equal(Ui.Md5Hex("secret"), form.set_pass.Text)
                   Assert.Equal(folder, form.folderselect_box.Text)
                   Assert.Equal("key-1", form.captingkey_box.Text)
                   Assert.True(form.localsave.Checked)
               End Sub)
        ' Timer1 keeps polling with no hotkey set.
        Threading.Thread.Sleep(300)
        Assert.True(Ui.Run(Function() form.Visible AndAlso form.Timer1.Enabled))
    End Sub
End Class

Public Class StartTests
    <Fact>
    Public Sub Form1LoadsStoredSettingsIntoItsControls()
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "capting-start")).FullName & IO.Path.DirectorySeparatorChar
        With Capting.My.MySettings.Default
            .Shortcatkey = 0
            .Shorcatkey_name = ""
            .Activecapkey = 0
            .Activecapkey_name = "F8"
            .Hanicapkey = 0
            .deletepass = "5ebe2294ecd0e0f08eab7690d2a6ee69"
            .savedir = folder
            .captingkey = "key-1"
            .localsave = False
        End With
        Dim form As Capting.Form1 = Ui.NewForm1()
        Ui.Run(Sub()
                   Assert.Equal("未設定", form.set_shorcatkey.Text)
                   Assert.Equal("F8", form.set_activecapkey.Text)
                   Assert.Equal("5ebe2294ecd0e0f08eab7690d2a6ee69", form.set_pass.Text)
                   Assert.Equal(folder, form.folderselect_box.Text)
                   Assert.Equal("key-1", form.captingkey_box.Text)
                   Assert.False(form.localsave.Checked)
               End Sub)
        ' Timer1 keeps polling with no hotkey set.
        Threading.Thread.Sleep(300)
        Assert.True(Ui.Run(Function() form.Visible AndAlso form.Timer1.Enabled))
    End Sub
End Class

Imports System.IO

Public Class LocalSaveTests
    <Fact>
    Public Sub WithNoFolderChosenDatedCopiesGoInsideSaveimgOnlyWhenLocalSaveIsChecked()
        ' OutDir ends with a separator, so this is the folder used when no save folder is stored.
        ' It is removed first so that the single dated file counted below comes from this capture.
        Dim saveimg As String = Ui.OutDir & "saveimg" & Path.DirectorySeparatorChar
        If Directory.Exists(saveimg) Then Directory.Delete(saveimg, True)
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s) s.localsave = True)
        ' An empty savedir setting makes the box show this default folder.
        Assert.Equal(saveimg, Ui.Run(Function() form.folderselect_box.Text))
        Ui.Run(Sub() form.Capbutton.PerformClick())
        ' The pattern is a four-character group followed by five two-character groups, joined by
        ' underscores.
        Assert.Single(Directory.GetFiles(saveimg, "????_??_??_??_??_??.png"))

        Directory.Delete(saveimg, True)
        form = Ui.NewForm1()
        File.Delete(Path.Combine(Ui.OutDir, "img.png"))
        Ui.Run(Sub() form.Capbutton.PerformClick())
        Assert.True(File.Exists(Path.Combine(Ui.OutDir, "img.png")))
        ' Directory.GetFiles throws on a missing folder, so this also requires the new Form1 to
        ' have created saveimg again while copying nothing into it.
        Assert.Empty(Directory.GetFiles(saveimg))
    End Sub

    <Fact>
    Public Sub AFolderChosenWithTheChangeButtonTakesTheCapturesAndIsKept()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "capting-" & Guid.NewGuid().ToString("N"))).FullName
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s)
                                                    s.localsave = True
                                                    s.deletepass = Ui.Md5Hex("secret")
                                                End Sub)
        Ui.Run(Sub()
                   form.Button3.PerformClick()
                   form.FolderBrowserDialog1.SelectedPath = folder
               End Sub)
        ' folderselect opens a modal dialog that would block Run, so it is posted instead. The
        ' dialog is found as the other open form with an AcceptButton, which confirms the preset
        ' path.
        Ui.Post(Sub() form.folderselect.PerformClick())
        Ui.WaitFor(Function() Application.OpenForms.Cast(Of Form)().Any(Function(f) f.AcceptButton IsNot Nothing AndAlso f IsNot form))
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().First(Function(f) f.AcceptButton IsNot Nothing AndAlso f IsNot form).AcceptButton.PerformClick())
        ' The chosen folder is kept with a trailing separator, both in the box and in savedir.
        Dim chosen As String = folder & Path.DirectorySeparatorChar
        Ui.WaitFor(Function() form.folderselect_box.Text = chosen)
        Assert.Equal(chosen, Capting.My.MySettings.Default.savedir)
        Ui.Run(Sub()
                   form.Button3.PerformClick()
                   form.Capbutton.PerformClick()
               End Sub)
        Assert.Single(Directory.GetFiles(folder, "????_??_??_??_??_??.png"))

        form = Ui.NewForm1(Sub(s) s.savedir = chosen)
        Assert.Equal(chosen, Ui.Run(Function() form.folderselect_box.Text))
    End Sub
End Class

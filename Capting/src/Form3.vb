''' <summary>
''' Login form: the button and Enter in either text box each create a new Capting.Http, call Login,
''' then hide Panel1, which the load handler shows.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Panel1.Visible = True

    End Sub

    Private Sub loggin_but_Click(sender As Object, e As EventArgs) Handles loggin_but.Click

        Dim loginhttp As New Capting.Http()
        ' Panel1 is hidden as soon as Login returns, because no result from it is checked.
        loginhttp.Login()

        Panel1.Visible = False

    End Sub

    Private Sub cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        Me.Close()
    End Sub

    Private Sub newreg_Click(sender As Object, e As EventArgs) Handles newreg.Click
        System.Diagnostics.Process.Start("http://renrefen.example/?p=register")
    End Sub

    Private Sub password_box_KeyDown(sender As Object, e As KeyEventArgs) Handles password_box.KeyDown, emai_box.KeyDown

        If (e.KeyCode = Keys.Enter) Then
            Dim loginhttp As New Capting.Http()
            loginhttp.Login()
            Panel1.Visible = False
        End If


    End Sub
End Class

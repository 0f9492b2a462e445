''' <summary>
''' Borderless splash window for the updater. On load it clears the backgrounds of its close link,
''' minimize link and label, removes the frame, and starts the update check through Http, whose
''' callback later fills Label1. Dragging with the left button moves the window by the offset saved
''' on mouse down, and OnPaint draws two fixed lines of text.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Client-area point of the last mouse press; MouseMove subtracts it from the current cursor
    ''' position to find how far the window must shift.
    ''' </summary>
    Dim mousePoint As New Point
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stops POST requests from sending an Expect: 100-continue header, so the body goes out
        ' with the request at once.
        System.Net.ServicePointManager.Expect100Continue = False
        Dim client As New Http()

        Close.BackColor = Color.Transparent
        minib.BackColor = Color.Transparent
        Label1.BackColor = Color.Transparent
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Returns right away; the reply is handled later in Http's completion callbacks.
        client.getUpdateInfo()

    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Bit test, so the drag still works when other buttons are held together with the left
        ' one.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Example: pressed at X=40 and the cursor is now at X=55, so the form moves 15 pixels
            ' right and the grabbed spot is back under the cursor.
            Me.Left += e.X - mousePoint.X
            Me.Top += e.Y - mousePoint.Y
        End If
    End Sub

    Private Sub Close_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Close.LinkClicked
        ' Ends the whole updater, not just this window.
        Application.Exit()

    End Sub
    Private Sub minib_LinkClicked(ByVal sender As System.Object,
                   ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles minib.LinkClicked

        Me.WindowState = FormWindowState.Minimized

    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        With e.Graphics
            ' A new font is made on each paint and disposed at the end of it.
            Dim f As New Font("Meiryo UI", 18)

            .TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            .DrawString("Capting Update...", f, Brushes.WhiteSmoke, 115, 32)
            .DrawString("暫くお待ちください", f, Brushes.WhiteSmoke, 125, 60)

            f.Dispose()
        End With
    End Sub
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        mousePoint = New Point(e.X, e.Y)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class

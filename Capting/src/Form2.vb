''' <summary>
''' Lets the user pick a screen region by dragging on a dimmed full-screen overlay, then saves a
''' capture of that region. A left press sets both sPos and ePos, each left-button move repaints the
''' selection box from them, and the release captures the screen inside the box into a bitmap and
''' closes the form. The capture is shown in PictureBox1, always written to img.png in the
''' application folder, and then uploaded or saved again according to Form1's check boxes. A right
''' press instead clears Form1.hani_mode_open and closes without capturing.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' Both stay Nothing until the first left press, which is why MouseUp tests sPos before using
    ''' it.
    ''' </summary>
    Public sPos, ePos As MouseEventArgs

    Private Sub Form2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Maximizing a borderless form covers the whole screen, so every mouse event during the
        ' drag reaches this form.
        Me.WindowState = FormWindowState.Maximized
        Me.Opacity = 0.5
        Me.Activate()

    End Sub

    Private Sub Form2_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then


            Form1.hani_mode_open = False
            System.Threading.Thread.Sleep(200)
            Me.Close()
        ElseIf (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            sPos = e
            ePos = e
        End If


    End Sub

    Private Sub Form2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Dim grp As Graphics
            grp = Me.CreateGraphics

            ' The whole form is repainted black on each move, which erases the previous box before
            ' the new one is drawn.
            grp.FillRectangle(Brushes.Black, 0, 0, Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)

            ' Each branch picks the top-left corner and positive size for one drag direction;
            ' equal X or Y values match no branch, so nothing white is drawn.
            If ePos.X < sPos.X And ePos.Y > sPos.Y Then '右上から左下に移動
                grp.FillRectangle(Brushes.White, ePos.X, sPos.Y, sPos.X - ePos.X, ePos.Y - sPos.Y)
            End If

            If ePos.X > sPos.X And ePos.Y < sPos.Y Then '左下から右上に移動
                grp.FillRectangle(Brushes.White, sPos.X, ePos.Y, ePos.X - sPos.X, sPos.Y - ePos.Y)
            End If

            If ePos.X < sPos.X And ePos.Y < sPos.Y Then '右下から左上に移動
                grp.FillRectangle(Brushes.White, ePos.X, ePos.Y, sPos.X - ePos.X, sPos.Y - ePos.Y)
            End If

            If ePos.X > sPos.X And ePos.Y > sPos.Y Then '左上から右下に移動
                grp.FillRectangle(Brushes.White, sPos.X, sPos.Y, ePos.X - sPos.X, ePos.Y - sPos.Y)
            End If

            ' ePos takes this event's position only after drawing, so the white box lags one move.
            ePos = e
            grp.Dispose()
        End If
    End Sub

    Private Sub Form2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Dim g As Bitmap
        Dim gr As Graphics

        Dim savestr As String

        ' The overlay is made invisible and given time to be repainted away before the screen is
        ' copied, so it does not appear in the capture.
        Me.Opacity = 0.0
        Me.Hide()
        Application.DoEvents()
        System.Threading.Thread.Sleep(200)

        ' The region ends at the release point.
        ePos = e

        ' A click without a drag, or a purely straight drag, gives zero width or height, which the
        ' Bitmap constructor rejects. A release with no left press before it (a middle click) has
        ' no start point.
        If sPos Is Nothing OrElse ePos.X = sPos.X OrElse ePos.Y = sPos.Y Then
            Me.Close()
            Return
        End If

        ' For example, a press at (300,200) and a release at (100,400) give a 200 by 200 bitmap
        ' copied from screen point (100,200).
        If ePos.X < sPos.X And ePos.Y > sPos.Y Then '右上から左下に移動
            g = New Bitmap(sPos.X - ePos.X, ePos.Y - sPos.Y)
            gr = Graphics.FromImage(g)
            gr.CopyFromScreen(New Point(ePos.X, sPos.Y), New Point(0, 0), g.Size)
            PictureBox1.Image = g
        End If

        If ePos.X > sPos.X And ePos.Y < sPos.Y Then '左下から右上に移動
            g = New Bitmap(ePos.X - sPos.X, sPos.Y - ePos.Y)
            gr = Graphics.FromImage(g)
            gr.CopyFromScreen(New Point(sPos.X, ePos.Y), New Point(0, 0), g.Size)
            PictureBox1.Image = g
        End If

        If ePos.X < sPos.X And ePos.Y < sPos.Y Then '右下から左上に移動
            g = New Bitmap(sPos.X - ePos.X, sPos.Y - ePos.Y)
            gr = Graphics.FromImage(g)
            gr.CopyFromScreen(New Point(ePos.X, ePos.Y), New Point(0, 0), g.Size)
            PictureBox1.Image = g
        End If

        If ePos.X > sPos.X And ePos.Y > sPos.Y Then '左上から右下に移動
            g = New Bitmap(ePos.X - sPos.X, ePos.Y - sPos.Y, Imaging.PixelFormat.Format24bppRgb)
            gr = Graphics.FromImage(g)
            gr.CopyFromScreen(New Point(sPos.X, sPos.Y), New Point(0, 0), g.Size)
            PictureBox1.Image = g
        End If
        gr.Dispose()
        Me.Close()
        ' img.png is overwritten by each capture and is written before Http.Upload is called.
        savestr = System.AppDomain.CurrentDomain.BaseDirectory


        g.Save(savestr & "img.png", System.Drawing.Imaging.ImageFormat.Png)

        If Form1.uploadcheck.Checked Then

            Dim http As New Http
            http.Upload()

        End If

        If Form1.localsave.Checked Then

            Dim dtNow As DateTime = DateTime.Now
            ' The timestamp goes down to the second, so two captures in the same second write the
            ' same file name.
            Dim strNow As String = dtNow.ToString("yyyy_MM_dd_HH_mm_ss")

            g.Save(Form1.savedir & strNow & ".png", System.Drawing.Imaging.ImageFormat.Png)

        End If

        ' End stops the whole application when no upload was requested and Form1.hani_mode_open is
        ' set.
        If Form1.uploadcheck.Checked = False Then

            If Form1.hani_mode_open Then
                End
            End If

        End If

    End Sub

End Class

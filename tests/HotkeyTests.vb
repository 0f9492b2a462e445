Imports System.IO

Public Class HotkeyTests
    ''' <summary>
    ''' Reading Ui.OutDir starts the forms' thread and points the default proxy at the stub server,
    ''' so this initializer prepares every test in the class. The tests check each capture through
    ''' the img.png file in that folder.
    ''' </summary>
    Private ReadOnly image As String = Path.Combine(Ui.OutDir, "img.png")

    <Fact>
    Public Sub KeyDownShowsTheKeyNameAndStoresItWithItsModifiersAndEscClearsIt()
        Dim form As Capting.Form1 = Ui.NewForm1()
        ' The buttons and boxes belong to the forms' thread, so they are fetched there. The
        ' settings below are read directly from the test's thread.
        Dim fields = Ui.Run(Function() {
            Tuple.Create(form.set_shorcatkey, form.set_shorcatkey_txtbox),
            Tuple.Create(form.set_activecapkey, form.set_activecapkey_txtbox),
            Tuple.Create(form.set_hanicapkey, form.set_hanicapkey_txtbox)})
        Dim stored As Func(Of Integer)() = {
            Function() Capting.My.MySettings.Default.Shortcatkey,
            Function() Capting.My.MySettings.Default.Activecapkey,
            Function() Capting.My.MySettings.Default.Hanicapkey}
        Dim names As Func(Of String)() = {
            Function() Capting.My.MySettings.Default.Shorcatkey_name,
            Function() Capting.My.MySettings.Default.Activecapkey_name,
            Function() Capting.My.MySettings.Default.Hanicapkey_name}
        ' Button.PerformClick does nothing on a button that cannot be selected, so Button3 is
        ' clicked first to bring up the settings that hold the three key buttons.
        Ui.Run(Sub() form.Button3.PerformClick())
        For i As Integer = 0 To 2
            Dim button As Button = fields(i).Item1, box As TextBox = fields(i).Item2
            Ui.Run(Sub() button.PerformClick())
            Assert.True(Ui.Run(Function() box.Visible))
            ' The stored value keeps its modifier bits. A is 65, Shift 65536 and Control 131072,
            ' so the setting must hold 196673, while the caption and the stored name show the
            ' readable form.
            Ui.Press(box, Keys.A Or Keys.Shift Or Keys.Control)
            Assert.Equal("Shift+Control+A", Ui.Run(Function() button.Text))
            Assert.Equal(CInt(Keys.A Or Keys.Shift Or Keys.Control), stored(i)())
            Assert.Equal("Shift+Control+A", names(i)())
            Assert.False(Ui.Run(Function() box.Visible))
            Ui.Run(Sub() button.PerformClick())
            ' Escape is not stored as a key: it resets the value to 0 and the name to an empty
            ' string.
            Ui.Press(box, Keys.Escape)
            Assert.Equal("未設定", Ui.Run(Function() button.Text))
            Assert.Equal(0, stored(i)())
            Assert.Equal("", names(i)())
        Next
        ' The ids belong to the form, not the settings, so they are read on its thread once all
        ' three keys have been cleared.
        Assert.Equal(0, Ui.Run(Function() form.shorcatkey_id + form.activecapkey_id + form.hanicapkey_id))
    End Sub

    <Fact>
    Public Sub ShortcutKeyHeldDownWithItsModifierTakesANormalCapture()
        ' NewForm1 applies the setting before it builds the form, so the shortcut F8 with Control
        ' is in place from the start.
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s) s.Shortcatkey = Keys.F8 Or Keys.Control)
        File.Delete(image)
        ' F8 held alone for a second must not capture, because the stored key includes Control.
        Ui.Xdotool("keydown F8 sleep 1 keyup F8")
        Assert.False(File.Exists(image))
        ' The keys stay held until the file appears because the form detects them by polling on
        ' Timer1. keyup sits in Finally so that a timeout never leaves Control and F8 down for
        ' later tests.
        Ui.Xdotool("keydown ctrl+F8")
        Try
            Ui.WaitFor(Function() File.Exists(image))
        Finally
            Ui.Xdotool("keyup ctrl+F8")
        End Try
        ' The file can exist before it is fully written, so the test pauses briefly before reading
        ' it.
        Threading.Thread.Sleep(200)
        Using png As New Bitmap(New MemoryStream(File.ReadAllBytes(image)))
            ' The capture is the form's size less fixed margins: a 400 by 300 form must give a 384
            ' by 213 image.
            Assert.Equal(Ui.Run(Function() New Size(form.Width - 16, form.Height - 64 - 23)), png.Size)
        End Using
    End Sub

    <Fact>
    Public Sub ActiveKeyCapturesTheFocusedWindow()
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s) s.Activecapkey = Keys.F9)
        ' The form's handle serves as the window id for xdotool, and --sync waits until the focus
        ' has actually moved.
        Dim window As String = Ui.Run(Function() form.Handle.ToString())
        Ui.Xdotool("windowfocus --sync " & window)
        File.Delete(image)
        Ui.Xdotool("keydown F9")
        Try
            Ui.WaitFor(Function() File.Exists(image))
        Finally
            Ui.Xdotool("keyup F9")
        End Try
        Ui.WaitFor(Function() form.Timer1.Enabled)
        ' The image must match the focused window's size, which xdotool prints as WxH after
        ' "Geometry:".
        Dim geometry As String = Ui.Xdotool("getwindowfocus -f getwindowgeometry")
        Using png As New Bitmap(New MemoryStream(File.ReadAllBytes(image)))
            Assert.Contains("Geometry: " & png.Width & "x" & png.Height, geometry)
        End Using
    End Sub

    <Fact>
    Public Sub RegionKeyOpensTheOverlayWhereRightClickCancelsAndADragSavesTheScreenUnderIt()
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s) s.Hanicapkey = Keys.F10)
        ' A window of known pixels at 700,500 for the overlay to cover.
        Dim pattern As New Bitmap(300, 250)
        For x As Integer = 0 To 299
            For y As Integer = 0 To 249
                ' Neighbouring pixels always differ. The pixel at 10,20 is 60,20,30 in red, green
                ' and blue, so a shifted capture fails the comparison below.
                pattern.SetPixel(x, y, Color.FromArgb(x Mod 200 + 50, y, (x + y) Mod 256))
            Next
        Next
        ' It runs on a thread of its own, as another program's window would, so that it repaints
        ' while the forms' thread is busy.
        Dim below As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(700, 500, 300, 250), .BackgroundImage = pattern}
        Dim host As New Threading.Thread(Sub() Application.Run(below))
        host.Start()
        Try
            ' This gives the window time to appear and paint before the screen is sampled.
            Threading.Thread.Sleep(500)
            Dim screen As New Bitmap(120, 80)
            ' The reference is 120 by 80 screen pixels from 800,560, which lies 100,60 inside the
            ' pattern, taken before any overlay covers it.
            Ui.Run(Sub() Graphics.FromImage(screen).CopyFromScreen(800, 560, 0, 0, screen.Size))

            OpenOverlay()
            ' While the overlay is open, Form1 is fully transparent and its polling timer is
            ' stopped.
            Assert.Equal(0.0, Ui.Run(Function() form.Opacity))
            Assert.False(Ui.Run(Function() form.Timer1.Enabled))
            ' A right click anywhere cancels: the overlay closes, Form1 is opaque again and Timer1
            ' resumes.
            Ui.Xdotool("mousemove 400 400 click 3")
            Ui.WaitFor(Function() Ui.OpenForm("Form2") Is Nothing AndAlso form.Opacity = 1 AndAlso form.Timer1.Enabled)

            ' A middle click has no start point; it closes the overlay as a click without a drag does.
            OpenOverlay()
            Ui.Xdotool("click 2")
            Ui.WaitFor(Function() Ui.OpenForm("Form2") Is Nothing AndAlso form.Opacity = 1 AndAlso form.Timer1.Enabled)

            OpenOverlay()
            File.Delete(image)
            ' The drag runs backwards, from 920,640 to 800,560, so the region must come out as the
            ' 120 by 80 rectangle at 800,560: the same pixels as the reference.
            Ui.Xdotool("mousemove 920 640 mousedown 1 sleep 0.2 mousemove 860 600 sleep 0.2 mousemove 800 560 sleep 0.2 mouseup 1")
            Ui.WaitFor(Function() File.Exists(image) AndAlso form.Opacity = 1 AndAlso form.Timer1.Enabled)
            Using png As New Bitmap(New MemoryStream(File.ReadAllBytes(image)))
                Assert.Equal(screen.Size, png.Size)
                For x As Integer = 0 To 119
                    For y As Integer = 0 To 79
                        ' Matching every pixel of the reference shows that the overlay itself was
                        ' not captured.
                        Assert.Equal(screen.GetPixel(x, y).ToArgb(), png.GetPixel(x, y).ToArgb())
                    Next
                Next
            End Using
        Finally
            ' The pattern window belongs to its own thread, so it is closed through Invoke and
            ' that thread is joined before the next test.
            below.Invoke(New Action(AddressOf below.Close))
            host.Join()
        End Try
    End Sub

    <Fact>
    Public Sub StartInRegionModeOpensTheOverlayAndRightClickBringsForm1Back()
        ' With hanimode_open set, the overlay opens as soon as Form1 shows, without any key.
        Dim form As Capting.Form1 = Ui.NewForm1(Sub(s) s.hanimode_open = True)
        Ui.WaitFor(Function() Ui.OpenForm("Form2") IsNot Nothing)
        Assert.Equal(0.0, Ui.Run(Function() form.Opacity))
        Ui.Xdotool("mousemove 400 400 click 3")
        Ui.WaitFor(Function() Ui.OpenForm("Form2") Is Nothing AndAlso form.Opacity = 1)
        Assert.False(Ui.Run(Function() form.hani_mode_open))
    End Sub

    ''' <summary>
    ''' Taps F10, the region key the calling test set, waits for the overlay form, then waits half a
    ''' second more before the mouse is used.
    ''' </summary>
    Private Sub OpenOverlay()
        Ui.Xdotool("keydown F10 sleep 0.1 keyup F10")
        Ui.WaitFor(Function() Ui.OpenForm("Form2") IsNot Nothing)
        Threading.Thread.Sleep(500)
    End Sub
End Class

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test builds its own BMP files in a private temporary folder, drives Form1 through its
''' controls and protected event methods, and then checks the image the form shows or saves against
''' the rule that AssertCleaned recomputes from the source file. xUnit makes a new instance for each
''' test, so each test gets its own folder, and Dispose removes it.
''' </summary>
Public Class Form1Tests
   Implements IDisposable
   ''' <summary>
   ''' The GUID in "N" format is 32 hex digits with no hyphens, which makes the folder name unique
   ''' for each instance. MakeBmp creates the folder only when first needed.
   ''' </summary>
   Private dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "hvpr" & Guid.NewGuid().ToString("N"))

   Public Sub Dispose() Implements IDisposable.Dispose
       ' The existence check is needed because tests that only show the form never create the
       ' folder. The recursive delete removes every image and saved file in it.
       If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
   End Sub

   ''' <summary>
   ''' A 24-bit BMP of w x h pixels whose channel c (0 R, 1 G, 2 B) at x, y is v(x, y, c).
   ''' </summary>
   Private Function MakeBmp(name As String, w As Integer, h As Integer, v As Func(Of Integer, Integer, Integer, Integer)) As String
       IO.Directory.CreateDirectory(dir)
       Dim path = IO.Path.Combine(dir, name)
       Using b As New Bitmap(w, h, Imaging.PixelFormat.Format24bppRgb)
           For x = 0 To w - 1
               For y = 0 To h - 1
                   ' Color.FromArgb throws on a channel outside 0..255, so v must stay in that
                   ' range. Banded's values peak at 250 in column 2 and at 72 elsewhere.
                   b.SetPixel(x, y, Color.FromArgb(v(x, y, 0), v(x, y, 1), v(x, y, 2)))
               Next
           Next
           ' The format is given explicitly, so the data is BMP whatever the extension, including
           ' the .BMP and .dib names used later.
           b.Save(path, Imaging.ImageFormat.Bmp)
       End Using
       Return path
   End Function

   ''' <summary>
   ''' 7 x 5, so rows are padded; column 2 is bright, row 4 and column 6 have no dark value.
   ''' </summary>
   Private Function Banded() As String
       ' Worked example: at x=1, y=1, c=2 the value is (7+3+10) Mod 13 = 7. Row 4 and column 6
       ' hold 60..72, and column 2 holds 250, all above every threshold the tests use. Lines made
       ' only of those values therefore have no dark value and must come out unchanged.
       Return MakeBmp("Sky.BMP", 7, 5, Function(x, y, c) If(x = 2, 250, (x * 7 + y * 3 + c * 5) Mod 13 + If(y = 4 Or x = 6, 60, 0)))
   End Function

   Private Shared Function Chan(b As Bitmap, x As Integer, y As Integer, c As Integer) As Integer
       Dim p = b.GetPixel(x, y)
       ' Indexes a three-element array of the pixel's bytes, so a c outside 0..2 throws.
       Return {p.R, p.G, p.B}(c)
   End Function

   ''' <summary>
   ''' The rule of the jobs: per line and channel, the mean of the key values at or below the
   ''' threshold is subtracted and the offset added, clamped. The key is the channel itself in
   ''' RGB and red in Grey.
   ''' </summary>
   Private Shared Sub AssertCleaned(src As String, result As Image, rows As Boolean, grey As Boolean, th() As Integer, off() As Integer)
       ' The expected values come from the file on disk, not from the form. Both images are copied
       ' into new Bitmaps so that GetPixel can read them.
       Using img As New Bitmap(src), res As New Bitmap(result)
           Dim w = img.Width, h = img.Height
           For c = 0 To 2
               ' In Grey mode red is the key for every channel, but e below is still read from
               ' channel c itself, so each channel is shifted by red's mean.
               Dim k = If(grey, 0, c)
               ' With rows True, l walks the h rows and p walks the columns; with rows False the
               ' two roles swap.
               For l = 0 To If(rows, h, w) - 1
                   Dim n = 0, s = 0
                   For p = 0 To If(rows, w, h) - 1
                       Dim v = Chan(img, If(rows, p, l), If(rows, l, p), k)
                       If v <= th(c) Then n += 1 : s += v
                   Next
                   For p = 0 To If(rows, w, h) - 1
                       Dim x = If(rows, p, l), y = If(rows, l, p)
                       Dim e = Chan(img, x, y, c)
                       ' Worked example: key values 4, 9 and 11 with threshold 10 give n=2 and
                       ' s=13, so s\n is 6 after integer truncation; a pixel of 50 with offset 10
                       ' becomes 54. When n is 0 the line is expected unchanged.
                       If n > 0 Then e = Math.Min(Math.Max(e - s \ n + off(c), 0), 255)
                       Assert.Equal(e, Chan(res, x, y, c))
                   Next
               Next
           Next
       End Using
   End Sub

   ''' <summary>
   ''' Starts a timer that presses the OK or Cancel button of the file dialog that is waiting.
   ''' </summary>
   Private Shared Sub Answer(accept As Boolean)
       ' A Windows Forms Timer ticks through the message loop, which the dialog's modal loop keeps
       ' running, so it can fire while PerformClick is blocked. Answer must therefore be called
       ' before the click that opens the dialog.
       Dim t As New Timer With {.Interval = 100}
       AddHandler t.Tick, Sub()
                              For Each d As Form In Application.OpenForms
                                  Dim b = If(accept, d.AcceptButton, d.CancelButton)
                                  ' Takes the first open modal form that has the chosen button.
                                  ' Until one appears, the timer keeps ticking every 100 ms.
                                  If d.Modal AndAlso b IsNot Nothing Then
                                      ' The timer is stopped before clicking, so each call to
                                      ' Answer presses at most one button.
                                      t.Stop()
                                      b.PerformClick()
                                      Exit For
                                  End If
                              Next
                          End Sub
       t.Start()
   End Sub

   Private Shared Function Shown() As Form1
       Dim f As New Form1()
       ' Show creates the handle and runs Load, so control defaults and event wiring are as in
       ' real use.
       f.Show()
       Return f
   End Function

   Private Shared Function Opened(path As String) As Form1
       Dim f = Shown()
       ' FileName is preset so that accepting the dialog yields this path.
       f.OpenFileDialog1.FileName = path
       Answer(True)
       f.BT_open_img.PerformClick()
       Return f
   End Function

   Private Shared Sub Raise(c As Control, method As String, e As EventArgs)
       ' The On* methods are protected, so reflection calls them to reach Form1's handlers without
       ' real input. If the name matches no non-public instance method, GetMethod returns Nothing
       ' and Invoke fails.
       c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
   End Sub

   ''' <summary>
   ''' Opens the banded image, sets the mode and the boxes (Grey takes th(0) and off(0)), and
   ''' checks Process against the rule.
   ''' </summary>
   Private Sub ProcessAndCheck(rows As Boolean, grey As Boolean, th() As Integer, off() As Integer)
       ' Grey callers pass identical entries because AssertCleaned reads th(c) and off(c) per
       ' channel, while Grey mode has only the TB_noir and TB_offset boxes.
       Dim path = Banded()
       Using f = Opened(path)
           f.RB_Grey.Checked = grey
           f.RadioButton2.Checked = Not rows
           ' The integers are converted implicitly to the Text strings.
           f.TB_R.Text = th(0) : f.TB_G.Text = th(1) : f.TB_B.Text = th(2) : f.TB_noir.Text = th(0)
           f.TB_off_R.Text = off(0) : f.TB_off_G.Text = off(1) : f.TB_off_B.Text = off(2) : f.TB_offset.Text = off(0)
           f.Button1.PerformClick()
           AssertCleaned(path, f.PictureBox1.Image, rows, grey, th, off)
       End Using
   End Sub

   <Fact>
   Public Sub StartOpensTheMainFormInRgbHorizontalWithHelp()
       Dim app As New Global.HVPR.My.MyApplication()
       Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
       ' Running the application framework's form creation by reflection checks which form starts
       ' the program without starting its message loop.
       app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
       ' MainForm is not public, hence reflection. Using disposes the created form.
       Using f As Form1 = app.GetType().GetProperty("MainForm", flags).GetValue(app)
           f.Show()
           Assert.True(f.RB_RGB.Checked And f.RadioButton1.Checked)
           Assert.True(f.Panel_RGB.Visible)
           Assert.False(f.Panel_Grey.Visible)
           For Each b In {f.TB_R, f.TB_G, f.TB_B, f.TB_off_R, f.TB_off_G, f.TB_off_B, f.TB_noir, f.TB_offset}
               Assert.Equal("10", b.Text)
           Next
           Assert.Contains("Open BMP file", f.TextBox1.Text)
           Assert.Contains("Open BMP file", f.TextBox2.Text)
           Assert.NotEqual(f.TextBox1.Text, f.TextBox2.Text)
       End Using
   End Sub

   <Fact>
   Public Sub OpenShowsTheImageAndItsSize()
       Dim path = Banded()
       Using f = Opened(path)
           Assert.Equal(path, f.TB_nom_fichier.Text)
           Assert.Equal("7", f.TB_largeur.Text)
           Assert.Equal("5", f.TB_hauteur.Text)
           ' With a threshold of -1 no key value qualifies, so n is 0 on every line and the
           ' displayed image must equal the file pixel for pixel.
           AssertCleaned(path, f.PictureBox1.Image, True, False, {-1, -1, -1}, {0, 0, 0})
       End Using
   End Sub

   <Fact>
   Public Sub ProcessRemovesRowBandingPerChannel()
       Using f = Shown()
           ' Processing with no image loaded must leave the picture empty rather than fail.
           f.Button1.PerformClick()
           Assert.Null(f.PictureBox1.Image)
       End Using
       ProcessAndCheck(True, False, {10, 8, 12}, {10, 1, 30})
   End Sub

   <Fact>
   Public Sub ProcessRemovesColumnBandingPerChannel()
       ProcessAndCheck(False, False, {10, 8, 12}, {10, 1, 30})
   End Sub

   <Fact>
   Public Sub ProcessRemovesRowBandingFromRed()
       ProcessAndCheck(True, True, {9, 9, 9}, {2, 2, 2})
   End Sub

   <Fact>
   Public Sub ProcessRemovesColumnBandingFromRed()
       ProcessAndCheck(False, True, {9, 9, 9}, {2, 2, 2})
   End Sub

   <Fact>
   Public Sub ModeSwitchesPanelsAndEachRunStartsFromTheFile()
       Dim path = Banded()
       Using f = Opened(path)
           f.RB_Grey.Checked = True
           Assert.True(f.Panel_Grey.Visible)
           Assert.False(f.Panel_RGB.Visible)
           ' Processing twice and then comparing with the file shows that the second run starts
           ' again from the file, not from the first result.
           f.Button1.PerformClick()
           f.Button1.PerformClick()
           AssertCleaned(path, f.PictureBox1.Image, True, True, {10, 10, 10}, {10, 10, 10})
           f.RB_RGB.Checked = True
           Assert.True(f.Panel_RGB.Visible)
           Assert.False(f.Panel_Grey.Visible)
           f.Button1.PerformClick()
           AssertCleaned(path, f.PictureBox1.Image, True, False, {10, 10, 10}, {10, 10, 10})
       End Using
   End Sub

   <Fact>
   Public Sub ScrollBarsFillTheirBoxesAndProcessUsesThem()
       Dim path = Banded()
       Using f = Opened(path)
           Dim pairs = {(f.HS_th_R, f.TB_R), (f.HS_th_G, f.TB_G), (f.HS_th_B, f.TB_B), (f.HS_off_R, f.TB_off_R),
                        (f.HS_off_G, f.TB_off_G), (f.HS_off_B, f.TB_off_B), (f.HS_noir, f.TB_noir), (f.HS_offset, f.TB_offset)}
           For i = 0 To pairs.Length - 1
               ' Setting Value does not raise Scroll, so OnScroll is raised by hand. For i from 0
               ' to 7 the boxes get 3 to 10; RGB mode then uses thresholds 3, 4, 5 and offsets 6,
               ' 7, 8.
               pairs(i).Item1.Value = 3 + i
               Raise(pairs(i).Item1, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 3 + i))
               Assert.Equal(CStr(3 + i), pairs(i).Item2.Text)
           Next
           f.Button1.PerformClick()
           AssertCleaned(path, f.PictureBox1.Image, True, False, {3, 4, 5}, {6, 7, 8})
       End Using
   End Sub

   <Fact>
   Public Sub FullImageZoomsAndUntickedShowsOneToOne()
       Using f = Shown()
           f.CheckBox1.Checked = False
           Assert.Equal(PictureBoxSizeMode.Normal, f.PictureBox1.SizeMode)
           f.CheckBox1.Checked = True
           Assert.Equal(PictureBoxSizeMode.Zoom, f.PictureBox1.SizeMode)
       End Using
   End Sub

   <Fact>
   Public Sub MouseReadsTheElevenByElevenMeansAtNormalSizeOnly()
       Using f = Shown()
           f.CheckBox1.Checked = False
           Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
           ' With no image, moving the mouse leaves the mean label empty.
           Assert.Equal("", f.moyenne.Text)
       End Using
       Using f = Opened(MakeBmp("m.bmp", 12, 12, Function(x, y, c) {20 + x, 40, 60 + y}(c)))
           Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
           ' With zoom on, no mean is shown.
           Assert.Equal("", f.moyenne.Text)
           f.CheckBox1.Checked = False
           Raise(f.PictureBox1, "OnMouseEnter", EventArgs.Empty)
           Assert.True(f.Pan_moy.Visible)
           Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
           ' At (5, 5) the 11 x 11 window covers 0..10 on both axes. The red mean is 20+5=25,
           ' green is 40 and blue is 60+5=65; the overall label is 130/3, truncated to 43.
           Assert.Equal({"43", "25", "40", "65"}, {f.moyenne.Text, f.mR.Text, f.mG.Text, f.mB.Text})
           ' The panel's place depends on the picture box, not on the mouse position.
           Assert.Equal(New Point(f.PictureBox1.Left - 5, f.PictureBox1.Top + 30), f.Pan_moy.Location)
           Raise(f.PictureBox1, "OnMouseLeave", EventArgs.Empty)
           Assert.False(f.Pan_moy.Visible)
       End Using
   End Sub

   <Fact>
   Public Sub ClickTakesTheBackgroundAndProcesses()
       Using f = Shown()
           f.CheckBox1.Checked = False
           Raise(f.PictureBox1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 6, 6, 0))
           Assert.Null(f.PictureBox1.Image)
       End Using
       ' Uniform channels make every mean exact. RGB expects thresholds equal to the means 10, 40
       ' and 70, and offsets of half those, 5, 20 and 35. Grey expects 40, the mean of 10, 40 and
       ' 70, with an offset of 20.
       Dim path = MakeBmp("k.bmp", 12, 12, Function(x, y, c) {10, 40, 70}(c))
       Dim dark = MakeBmp("d.bmp", 12, 12, Function(x, y, c) 0)
       For Each p In {path, dark}
           For Each grey In {False, True}
               Using f = Opened(p)
                   f.RB_Grey.Checked = grey
                   f.CheckBox1.Checked = False
                   Dim e As New MouseEventArgs(MouseButtons.Left, 1, 6, 6, 0)
                   ' A move at the same point comes before the click, as with a real mouse.
                   Raise(f.PictureBox1, "OnMouseMove", e)
                   Raise(f.PictureBox1, "OnMouseClick", e)
                   If p = dark Then
                       ' A black background gives means of 0, below the scroll bars' range.
                       Assert.Equal({"0", "0"}, If(grey, {f.TB_noir.Text, f.TB_offset.Text}, {f.TB_R.Text, f.TB_off_B.Text}))
                   ElseIf grey Then
                       Assert.Equal({"40", "20"}, {f.TB_noir.Text, f.TB_offset.Text})
                       Assert.Equal({40, 20}, {f.HS_noir.Value, f.HS_offset.Value})
                       AssertCleaned(path, f.PictureBox1.Image, True, True, {40, 40, 40}, {20, 20, 20})
                   Else
                       Assert.Equal({"10", "40", "70", "5", "20", "35"}, {f.TB_R.Text, f.TB_G.Text, f.TB_B.Text, f.TB_off_R.Text, f.TB_off_G.Text, f.TB_off_B.Text})
                       Assert.Equal({10, 40, 70, 5, 20, 35}, {f.HS_th_R.Value, f.HS_th_G.Value, f.HS_th_B.Value, f.HS_off_R.Value, f.HS_off_G.Value, f.HS_off_B.Value})
                       AssertCleaned(path, f.PictureBox1.Image, True, False, {10, 40, 70}, {5, 20, 35})
                   End If
               End Using
           Next
       Next
   End Sub

   <Fact>
   Public Sub SaveWritesTheProcessedImageAsA24BitBmpUnderTheSuggestedNewName()
       Dim path = Banded()
       ' The .dib copy has the same base name, so both rounds expect the same suggested file name.
       Dim dib = IO.Path.ChangeExtension(path, ".dib")
       IO.File.Copy(path, dib)
       Dim saved = IO.Path.Combine(dir, "sky_cleaned.bmp")
       For Each p In {path, dib}
           Using f = Opened(p)
               f.Button1.PerformClick()
               Answer(True)
               f.Button2.PerformClick()
           End Using
           ' Byte 28 of a BMP file is the bits-per-pixel field of the info header (14 bytes of
           ' file header plus 14), so 24 confirms a 24-bit image.
           Assert.Equal(24, IO.File.ReadAllBytes(saved)(28))
           Using b As New Bitmap(saved)
               AssertCleaned(path, b, True, False, {10, 10, 10}, {10, 10, 10})
           End Using
           ' Deleting the file stops the .dib round from passing on the file left by the first
           ' round.
           IO.File.Delete(saved)
       Next
   End Sub

   <Fact>
   Public Sub CancelInTheFileDialogsChangesAndWritesNothing()
       Dim path = Banded()
       Using f = Shown()
           Answer(False)
           f.BT_open_img.PerformClick()
           ' Cancelling the open dialog with nothing loaded leaves the picture empty.
           Assert.Null(f.PictureBox1.Image)
           f.OpenFileDialog1.FileName = path
           Answer(True)
           f.BT_open_img.PerformClick()
           f.Button1.PerformClick()
           Answer(False)
           f.BT_open_img.PerformClick()
           ' Cancelling a later open dialog keeps the processed image.
           AssertCleaned(path, f.PictureBox1.Image, True, False, {10, 10, 10}, {10, 10, 10})
           Answer(False)
           f.Button2.PerformClick()
       End Using
       ' Cancelling the save dialog must write no file.
       Assert.False(IO.File.Exists(IO.Path.Combine(dir, "sky_cleaned.bmp")))
   End Sub

   <Fact>
   Public Sub QuitClosesTheWindow()
       Dim f = Shown()
       f.Button3.PerformClick()
       ' Closing a form shown without ShowDialog disposes it, so IsDisposed shows the window
       ' closed.
       Assert.True(f.IsDisposed)
   End Sub
End Class

''' <summary>
''' Loads an image, subtracts from each row or column the mean of its darker values, and lets the
''' user save the result as a BMP. Two bitmaps are made from the opened file: bmp2 is kept as the
''' untouched source, and bmp1 receives each result and is displayed. Each processing run locks both
''' bitmaps, copies bmp2's 24-bit pixels into the shared byte buffer tab1, changes them there and
''' copies tab1 into bmp1, so corrections never stack from one run to the next. Moving the mouse
''' over the picture averages an 11 by 11 window of tab1, and a click turns those means into
''' thresholds and offsets and reruns the correction. Scrollbars only write their values into text
''' boxes, and the processing reads those boxes.
''' </summary>
Public Class Form1

   ''' <summary>
   ''' xx and yy hold the image size in pixels, xli the padding bytes at the end of each locked row,
   ''' bytes the length of the whole pixel buffer, and li the index where the current row starts in
   ''' tab1.
   ''' </summary>
   Private xx, yy, xli, bytes, li, n, nR, nG, nB, seuil, tot, totR, totG, totB, offset As Integer
   Private sR, sG, sB, ofR, ofG, ofB, moy, moyR, moyG, moyB As Integer
   ''' <summary>
   ''' Byte offsets of the red, green and blue values within one pixel, in the blue-green-red memory
   ''' order of 24-bit bitmap data; V is the offset paired with the green threshold and offset.
   ''' </summary>
   Private R As Integer = 2
   Private V As Integer = 1
   Private B As Integer = 0
   ''' <summary>
   ''' C24 lies outside 0 to 2, so passing it to affiche matches none of the channel cases and shows
   ''' the image in full colour.
   ''' </summary>
   Private C24 As Integer = 4
   ''' <summary>
   ''' tab1 is resized to the image buffer on each open, and after a run it holds the last pixels
   ''' shown, which the mouse sampling reads.
   ''' </summary>
   Private tab1(1) As Byte, sum(1000) As Integer
   ''' <summary>
   ''' These 200 by 200 bitmaps are placeholders; the first open replaces and disposes them.
   ''' </summary>
   Private bmp1 As New Bitmap(200, 200)
   Private bmp2 As New Bitmap(200, 200)
   Private bmpData1, bmpData2 As System.Drawing.Imaging.BitmapData
   Private ptr1, ptr2 As IntPtr
   ''' <summary>
   ''' savename is the file name suggested by the save dialog, built when an image is opened.
   ''' </summary>
   Dim savename, reponse As String
   Dim intopic As Boolean

   Public Sub BT_open_img_Click(sender As System.Object, e As System.EventArgs) Handles BT_open_img.Click
       If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

           Dim old1 As Bitmap = bmp1, old2 As Bitmap = bmp2
           ' bmp1 receives each result, while bmp2 stays as loaded so every run starts again from
           ' the original pixels.
           bmp1 = New Bitmap(OpenFileDialog1.FileName)
           bmp2 = New Bitmap(OpenFileDialog1.FileName)
           xx = bmp1.Width
           yy = bmp1.Height
           ' Rows of 24-bit data are padded to a multiple of 4 bytes, and xx Mod 4 gives exactly
           ' that padding: a width of 5 makes 15 bytes plus 1, a width of 6 makes 18 plus 2, a
           ' width of 7 makes 21 plus 3.
           xli = xx Mod 4
           ' The buffer holds yy padded rows; a 5 by 10 image gives 15 * 10 + 10 * 1 = 160 bytes.
           bytes = (xx * yy * 3) + (yy * xli)
           ReDim tab1(bytes - 1) 'stockage de l'image
           Dim dataX(bytes / 3 - 1) As Byte
           Dim g As Graphics = Graphics.FromImage(bmp1)
           g.Dispose()
           TB_nom_fichier.Text = OpenFileDialog1.FileName
           TB_largeur.Text = bmp1.Width
           TB_hauteur.Text = bmp1.Height
           ' The extension becomes .bmp and the path is lowercased, so that Replace finds ".bmp"
           ' whatever the original extension and case, and the suggested name is never the opened
           ' file. This also lowercases the whole suggested path.
           savename = LCase(System.IO.Path.ChangeExtension(OpenFileDialog1.FileName, ".bmp"))
           savename = Replace(savename, ".bmp", "_cleaned.bmp")
           ' This first call fills tab1 with the unchanged pixels, so mouse sampling has data
           ' before any correction is run.
           affiche(C24)
           ' The previous bitmaps are released once the new image is shown.
           old1.Dispose()
           old2.Dispose()
       End If
   End Sub
   ''' <summary>
   ''' Copies bmp2 into tab1, keeps only one channel when c is R, V or B by zeroing the other two,
   ''' then writes tab1 into bmp1 and shows it.
   ''' </summary>
   Public Sub affiche(c As Object) 'display image on picturebox
       Dim ptr1, ptr2 As IntPtr
       Dim rect As New Rectangle(0, 0, xx, yy)
       Dim x, j As Integer
       ' Locking with Format24bppRgb gives 3 bytes per pixel whatever the file's own format, which
       ' the index arithmetic below depends on.
       bmpData1 = bmp1.LockBits(rect,
                       System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
       ptr1 = bmpData1.Scan0
       bmpData2 = bmp2.LockBits(rect,
                       System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
       ptr2 = bmpData2.Scan0
       ' Reading from bmp2 rather than bmp1 makes the output depend only on the original image and
       ' the chosen channel.
       System.Runtime.InteropServices.Marshal.Copy(ptr2, tab1, 0, bytes)
       If c <> C24 Then
           For j = 0 To yy - 1
               li = j * xx * 3 + (j * xli)
               Select Case c
                   Case B
                       For x = 0 To xx - 1
                           tab1(li + (x * 3) + R) = 0
                           tab1(li + (x * 3) + V) = 0
                       Next
                   Case V
                       For x = 0 To xx - 1
                           tab1(li + (x * 3) + R) = 0
                           tab1(li + (x * 3) + B) = 0
                       Next
                   Case R
                       For x = 0 To xx - 1
                           tab1(li + (x * 3) + B) = 0
                           tab1(li + (x * 3) + V) = 0
                       Next
               End Select
           Next
       End If
       ' Writing into bmp1 while it is locked is what makes the result visible once it is
       ' unlocked.
       System.Runtime.InteropServices.Marshal.Copy(tab1, 0, ptr1, bytes)
       bmp1.UnlockBits(bmpData1)
       bmp2.UnlockBits(bmpData2)
       ' Setting the Image again makes the picture box repaint with the changed bitmap.
       PictureBox1.Image = bmp1
   End Sub
   ''' <summary>
   ''' Grey correction: for each row, or each column when RadioButton1 is not checked, it averages
   ''' the red values at or below the threshold and subtracts that mean from all three channels,
   ''' adds the offset and clamps to 0 to 255.
   ''' </summary>
   Sub extraction_trame()
       ' The text boxes are converted to Integer implicitly, so text that is not a number raises
       ' an exception here before any bitmap is locked.
       seuil = TB_noir.Text
       offset = TB_offset.Text
       ReDim sum(yy)
       Dim ptr1, ptr2 As IntPtr
       Dim rect As New Rectangle(0, 0, xx, yy)
       bmpData1 = bmp1.LockBits(rect,
                       System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
       ptr1 = bmpData1.Scan0
       bmpData2 = bmp2.LockBits(rect,
                       System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
       ptr2 = bmpData2.Scan0
       ' Starting from bmp2's pixels means a new threshold or offset replaces the previous
       ' correction instead of adding to it.
       System.Runtime.InteropServices.Marshal.Copy(ptr2, tab1, 0, bytes)
       xli = xx Mod 4
       Dim i, j As Integer
       If RadioButton1.Checked Then
           For j = 0 To yy - 1
               n = 0
               tot = 0
               li = j * xx * 3 + (j * xli)
               For i = 0 To xx - 1
                   ' Only the red byte decides which pixels count as dark, even though all three
                   ' channels are corrected.
                   If tab1(li + (i * 3) + R) <= seuil Then
                       n = n + 1
                       tot = tot + tab1(li + (i * 3) + R)
                   End If
               Next
               ' A row with no value at or below the threshold is left unchanged, which also keeps
               ' the division from being by zero.
               If n > 0 Then
                   ' Integer division truncates the mean, e.g. dark red values 20 and 31 give 51 \
                   ' 2 = 25.
                   tot = tot \ n
                   For i = 0 To xx - 1
                       ' With mean 25 and offset 10, a value of 200 becomes 185, a value of 20
                       ' becomes 5, and a value of 10 would be -5 and is clamped to 0.
                       tab1(li + (i * 3) + R) = Math.Min(Math.Max(tab1(li + (i * 3) + R) - tot + offset, 0), 255) ' avec phi
                       tab1(li + (i * 3) + V) = Math.Min(Math.Max(tab1(li + (i * 3) + V) - tot + offset, 0), 255) ' avec phi
                       tab1(li + (i * 3) + B) = Math.Min(Math.Max(tab1(li + (i * 3) + B) - tot + offset, 0), 255) ' avec phi
                   Next
               End If
           Next
       Else
           ' Column mode walks down each column, so the row start li must be recomputed for every
           ' pixel.
           For i = 0 To xx - 1
               n = 0
               tot = 0
               For j = 0 To yy - 1
                   li = j * xx * 3 + (j * xli)
                   If tab1(li + (i * 3) + R) <= seuil Then
                       n = n + 1
                       tot = tot + tab1(li + (i * 3) + R)
                   End If
               Next
               If n > 0 Then
                   tot = tot \ n
                   For j = 0 To yy - 1
                       li = j * xx * 3 + (j * xli)
                       tab1(li + (i * 3) + R) = Math.Min(Math.Max(tab1(li + (i * 3) + R) - tot + offset, 0), 255) ' avec phi
                       tab1(li + (i * 3) + V) = Math.Min(Math.Max(tab1(li + (i * 3) + V) - tot + offset, 0), 255) ' avec phi
                       tab1(li + (i * 3) + B) = Math.Min(Math.Max(tab1(li + (i * 3) + B) - tot + offset, 0), 255) ' avec phi
                   Next
               End If
           Next
       End If
       System.Runtime.InteropServices.Marshal.Copy(tab1, 0, ptr1, bytes)
       bmp1.UnlockBits(bmpData1)
       bmp2.UnlockBits(bmpData2)
       PictureBox1.Image = bmp1
   End Sub
   ''' <summary>
   ''' Per-channel correction: the same row or column process as extraction_trame, but red, green
   ''' and blue each use their own threshold, mean and offset.
   ''' </summary>
   Sub extraction_trame_RVB()
       sR = TB_R.Text
       ofR = TB_off_R.Text
       sG = TB_G.Text
       ofG = TB_off_G.Text
       sB = TB_B.Text
       ofB = TB_off_B.Text

       ReDim sum(yy)
       Dim ptr1, ptr2 As IntPtr
       Dim rect As New Rectangle(0, 0, xx, yy)
       bmpData1 = bmp1.LockBits(rect,
                       System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
       ptr1 = bmpData1.Scan0
       bmpData2 = bmp2.LockBits(rect,
                       System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
       ptr2 = bmpData2.Scan0
       System.Runtime.InteropServices.Marshal.Copy(ptr2, tab1, 0, bytes)
       xli = xx Mod 4
       Dim i, j As Integer
       If RadioButton1.Checked Then
           For j = 0 To yy - 1
               nR = 0
               nG = 0
               nB = 0
               totR = 0
               totG = 0
               totB = 0
               li = j * xx * 3 + (j * xli)
               For i = 0 To xx - 1
                   ' Each channel is compared with its own threshold, so a pixel can be dark for
                   ' one channel and not for another.
                   If tab1(li + (i * 3) + R) <= sR Then
                       nR = nR + 1
                       totR = totR + tab1(li + (i * 3) + R)
                   End If
                   If tab1(li + (i * 3) + V) <= sG Then
                       nG = nG + 1
                       totG = totG + tab1(li + (i * 3) + V)
                   End If
                   If tab1(li + (i * 3) + B) <= sB Then
                       nB = nB + 1
                       totB = totB + tab1(li + (i * 3) + B)
                   End If
               Next
               ' Each channel is corrected only if it found at least one dark value; the other
               ' channels of the same row are handled independently.
               If nR > 0 Then
                   totR = totR \ nR
                   For i = 0 To xx - 1
                       tab1(li + (i * 3) + R) = Math.Min(Math.Max(tab1(li + (i * 3) + R) - totR + ofR, 0), 255) ' avec phi
                   Next
               End If
               If nG > 0 Then
                   totG = totG \ nG
                   For i = 0 To xx - 1
                       tab1(li + (i * 3) + V) = Math.Min(Math.Max(tab1(li + (i * 3) + V) - totG + ofG, 0), 255) ' avec phi
                   Next
               End If
               If nB > 0 Then
                   totB = totB \ nB
                   For i = 0 To xx - 1
                       tab1(li + (i * 3) + B) = Math.Min(Math.Max(tab1(li + (i * 3) + B) - totB + ofB, 0), 255) ' avec phi
                   Next
               End If
           Next
       Else
           ' Column mode of the per-channel correction, with the row start recomputed for each
           ' pixel as in the grey version.
           For i = 0 To xx - 1
               nR = 0
               nG = 0
               nB = 0
               totR = 0
               totG = 0
               totB = 0
               For j = 0 To yy - 1
                   li = j * xx * 3 + (j * xli)
                   If tab1(li + (i * 3) + R) <= sR Then
                       nR = nR + 1
                       totR = totR + tab1(li + (i * 3) + R)
                   End If
                   If tab1(li + (i * 3) + V) <= sG Then
                       nG = nG + 1
                       totG = totG + tab1(li + (i * 3) + V)
                   End If
                   If tab1(li + (i * 3) + B) <= sB Then
                       nB = nB + 1
                       totB = totB + tab1(li + (i * 3) + B)
                   End If
               Next
               If nR > 0 Then
                   totR = totR \ nR
                   For j = 0 To yy - 1
                       li = j * xx * 3 + (j * xli)
                       tab1(li + (i * 3) + R) = Math.Min(Math.Max(tab1(li + (i * 3) + R) - totR + ofR, 0), 255) ' avec phi
                   Next
               End If
               If nG > 0 Then
                   totG = totG \ nG
                   For j = 0 To yy - 1
                       li = j * xx * 3 + (j * xli)
                       tab1(li + (i * 3) + V) = Math.Min(Math.Max(tab1(li + (i * 3) + V) - totG + ofG, 0), 255) ' avec phi
                   Next
               End If
               If nB > 0 Then
                   totB = totB \ nB
                   For j = 0 To yy - 1
                       li = j * xx * 3 + (j * xli)
                       tab1(li + (i * 3) + B) = Math.Min(Math.Max(tab1(li + (i * 3) + B) - totB + ofB, 0), 255) ' avec phi
                   Next
               End If
           Next
       End If
       System.Runtime.InteropServices.Marshal.Copy(tab1, 0, ptr1, bytes)
       bmp1.UnlockBits(bmpData1)
       bmp2.UnlockBits(bmpData2)
       PictureBox1.Image = bmp1
   End Sub
   Private Sub HS_noir_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_noir.Scroll
       ' Only the text box changes here; the new threshold takes effect on the next run, which
       ' reads the text box.
       TB_noir.Text = HS_noir.Value 'display threshold value
   End Sub
   Private Sub HS_offset_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_offset.Scroll
       TB_offset.Text = HS_offset.Value 'display offset value
   End Sub
   Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
       ' RB_RGB chooses per-channel correction, and otherwise the single grey threshold and
       ' offset are used. Until an image is opened, xx is 0 and there is nothing to process.
       If xx = 0 Then Exit Sub
       If Not RB_RGB.Checked Then
           extraction_trame()
       Else
           extraction_trame_RVB()
       End If
   End Sub
   Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
       ' In Zoom mode mouse coordinates no longer match image pixels, which is why the sampling
       ' handlers do nothing while this box is checked.
       If CheckBox1.Checked Then
           PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
       Else
           PictureBox1.SizeMode = PictureBoxSizeMode.Normal
       End If
   End Sub

   ''' <summary>
   ''' The panel of means is shown only in Normal mode, where sampling is active.
   ''' </summary>
   Private Sub PictureBox1_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBox1.MouseEnter
       If Not CheckBox1.Checked Then
           Pan_moy.Visible = True
           Me.Cursor = Cursors.Cross
       End If
   End Sub

   Private Sub PictureBox1_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBox1.MouseLeave
       Pan_moy.Visible = False
       Me.Cursor = Cursors.Arrow
   End Sub

   Private Sub PictureBox1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
       ' xx is 0 until an image is opened, so there is no buffer to sample.
       If CheckBox1.Checked Or xx = 0 Then Exit Sub
       Dim i, j As Integer
       ' The 5-pixel margin keeps the 11 by 11 window inside the image, so every index below falls
       ' within tab1.
       If e.X < 5 Or e.X > xx - 6 Or e.Y < 5 Or e.Y > yy - 6 Then Exit Sub
       xli = xx Mod 4
       tot = 0
       totR = 0
       totG = 0
       totB = 0
       For i = e.Y - 5 To e.Y + 5
           ' The same padded row stride as the processing is used, so sampling reads the pixels as
           ' last displayed.
           li = i * xx * 3 + (i * xli)
           For j = e.X - 5 To e.X + 5
               tot = tot + tab1(li + (j * 3) + R) + tab1(li + (j * 3) + V) + tab1(li + (j * 3) + B)
               totR = totR + tab1(li + (j * 3) + R)
               totG = totG + tab1(li + (j * 3) + V)
               totB = totB + tab1(li + (j * 3) + B)
           Next
       Next
       ' The window covers 121 pixels, so the grey mean divides the sum of all 363 bytes, and each
       ' channel mean divides by 121.
       moy = tot \ 363
       moyR = totR \ 121
       moyG = totG \ 121
       moyB = totB \ 121
       mR.Text = moyR
       mG.Text = moyG
       mB.Text = moyB
       moyenne.Text = moy
       ' The panel is placed just below and left of the pointer so it follows the mouse.
       Pan_moy.Location = New Point(PictureBox1.Location.X + e.X - 10, PictureBox1.Location.Y + e.Y + 25)
   End Sub
   ''' <summary>
   ''' A click uses the means from the last mouse move: each threshold is set to the mean and each
   ''' offset to half of it, then the matching correction is run.
   ''' </summary>
   Private Sub PictureBox1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
       If xx = 0 Then Exit Sub
       If RB_RGB.Checked And Not CheckBox1.Checked Then
           ' The scrollbars accept only 1 to 209, as set in the designer, so they show the
           ' nearest value in that range, while the boxes and the processing take the means.
           HS_th_R.Value = Math.Min(Math.Max(moyR, HS_th_R.Minimum), HS_th_R.Maximum)
           HS_th_G.Value = Math.Min(Math.Max(moyG, HS_th_G.Minimum), HS_th_G.Maximum)
           HS_th_B.Value = Math.Min(Math.Max(moyB, HS_th_B.Minimum), HS_th_B.Maximum)
           TB_R.Text = moyR
           TB_G.Text = moyG
           TB_B.Text = moyB
           ' A red mean of 120 gives a red threshold of 120 and a red offset of 60.
           HS_off_R.Value = Math.Min(Math.Max(moyR \ 2, HS_off_R.Minimum), HS_off_R.Maximum)
           HS_off_G.Value = Math.Min(Math.Max(moyG \ 2, HS_off_G.Minimum), HS_off_G.Maximum)
           HS_off_B.Value = Math.Min(Math.Max(moyB \ 2, HS_off_B.Minimum), HS_off_B.Maximum)
           TB_off_R.Text = moyR \ 2
           TB_off_G.Text = moyG \ 2
           TB_off_B.Text = moyB \ 2
           extraction_trame_RVB()
       End If
       ' This condition excludes the previous one, so a click runs at most one of the two
       ' corrections.
       If Not RB_RGB.Checked And Not CheckBox1.Checked Then
           HS_noir.Value = Math.Min(Math.Max(moy, HS_noir.Minimum), HS_noir.Maximum)
           TB_noir.Text = moy
           HS_offset.Value = Math.Min(Math.Max(moy \ 2, HS_offset.Minimum), HS_offset.Maximum)
           TB_offset.Text = moy \ 2
           extraction_trame()
       End If
   End Sub
   Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
       SaveFileDialog1.Filter = "Bitmap Image|*.bmp"
       SaveFileDialog1.Title = "Save an Image File"
       ' bmp1 is saved, so the file holds the image as last shown, with any correction or channel
       ' isolation.
       SaveFileDialog1.FileName = savename

       If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
           bmp1.Save(SaveFileDialog1.FileName, _
           System.Drawing.Imaging.ImageFormat.Bmp)
       End If
   End Sub

   Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
       Close()
       Me.Hide()
   End Sub

   Private Sub RB_RGB_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RB_RGB.CheckedChanged
       ' Exactly one of the two settings panels is visible, matching the mode Button1 and clicks
       ' will use.
       If Not RB_RGB.Checked Then
           Panel_RGB.Visible = False
           Panel_Grey.Visible = True
       End If
       If RB_RGB.Checked Then
           Panel_RGB.Visible = True
           Panel_Grey.Visible = False
       End If
   End Sub

   Private Sub HS_th_R_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_th_R.Scroll
       ' As with the grey scrollbars, each of these only updates its text box, and the value is
       ' used on the next run.
       TB_R.Text = HS_th_R.Value
   End Sub
   Private Sub HS_off_R_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_off_R.Scroll
       TB_off_R.Text = HS_off_R.Value
   End Sub

   Private Sub HS_th_B_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_th_B.Scroll
       TB_B.Text = HS_th_B.Value
   End Sub
   Private Sub HS_off_B_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_off_B.Scroll
       TB_off_B.Text = HS_off_B.Value
   End Sub

   Private Sub HS_th_G_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_th_G.Scroll
       TB_G.Text = HS_th_G.Value
   End Sub
   Private Sub HS_off_G_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles HS_off_G.Scroll
       TB_off_G.Text = HS_off_G.Value
   End Sub
End Class

Imports System.IO
Imports System.Drawing.Imaging
Imports O2S.Components.PDFRender4NET
Imports O2S.Components.PDF4NET
Imports System.Drawing.Printing
Imports Vintasoft.Twain
Imports Vintasoft.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox2_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseMove

        Try
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso PictureBox2.Cursor.Equals(Cursors.Cross) Then

                rect.X = startpoint.X
                rect.Y = startpoint.Y

                ' The previous frame or line is drawn again before endpoint moves. Reversible
                ' drawing inverts pixels, so the second draw erases the first. Reordering these
                ' steps leaves trails on screen.
                rect.Width = (endpoint.X - startpoint.X)
                rect.Height = (endpoint.Y - startpoint.Y)
                If MouseUpMethod = "deskew" Then
                    ControlPaint.DrawReversibleLine(startpoint, endpoint, PictureBox2.BackColor)
                Else
                    ControlPaint.DrawReversibleFrame(rect, Color.FromArgb(255, 0, 255, 255), FrameStyle.Thick)
                End If

                ' endpoint is in screen coordinates, as the reversible drawing calls require.
                ' startpoint must be in the same coordinates for the width and height to make
                ' sense.
                endpoint = PictureBox2.PointToScreen(New Point(e.X, e.Y))
                rect.Width = (endpoint.X - startpoint.X)
                rect.Height = (endpoint.Y - startpoint.Y)

                If MouseUpMethod = "deskew" Then
                    ControlPaint.DrawReversibleLine(startpoint, endpoint, PictureBox2.BackColor)
                Else
                    ControlPaint.DrawReversibleFrame(rect, Color.FromArgb(255, 0, 255, 255), FrameStyle.Thick)
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub


    Private Sub PictureBox2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseUp
        Dim pictureorigin As Point
        Dim tempx As Integer
        Dim tempy As Integer
        Try
            Application.DoEvents()
            ' In screen coordinates, as startpoint is.
            lastMousex = PictureBox2.PointToScreen(e.Location).X
            lastMouseY = PictureBox2.PointToScreen(e.Location).Y

            If lastMousex < startpoint.X Then
                rect.X = lastMousex
                rect.Width = startpoint.X - lastMousex
            End If
            If lastMouseY < startpoint.Y Then
                rect.Y = lastMouseY
                rect.Height = startpoint.Y - lastMouseY
            End If

            Application.DoEvents()
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If PictureBox2.Cursor.Equals(Cursors.Cross) Then
                    ' A drag of 7 pixels or less in either direction counts as a click. The
                    ' refresh wipes the rubber band and the cursor leaves selection mode.
                    If rect.Width > 7 And rect.Height > 7 Then
                        ' Screen position of the picture box origin. It is used to turn the screen
                        ' points below into picture box coordinates and to position the menu.
                        pictureorigin = PictureBox2.PointToScreen(New Point(0, 0))
                        PictureBox2.Cursor = Cursors.Default
                        If MouseUpMethod = "clean" Or MouseUpMethod = "deskew" Then
                            ' Places the menu at the cursor, relative to the form's outer bounds
                            ' and 40 pixels higher. For example, e.X = 100, box origin X = 250 and
                            ' Me.Left = 200 give X = 150.
                            ContextMenuConfirmCrop.Show(Me, New Point(e.X + pictureorigin.X - Me.Left, e.Y + pictureorigin.Y - Me.Top - 40))
                            PictureBox2.Refresh()
                            PictureBox2.Cursor = Cursors.Default
                        ElseIf MouseUpMethod = "black" Or MouseUpMethod = "white" Then
                            ' Swaps the corners so startpoint is top-left. The stored width and
                            ' height are then never negative, whichever way the user dragged.
                            If endpoint.X < startpoint.X Then
                                tempx = endpoint.X
                                endpoint.X = startpoint.X
                                startpoint.X = tempx
                            End If
                            If endpoint.Y < startpoint.Y Then
                                tempy = endpoint.Y
                                endpoint.Y = startpoint.Y
                                startpoint.Y = tempy
                            End If
                            ' The counter moves before the write, so the slots in use are those
                            ' after the value lastrect2 had on entry. If rect2 is too short, the
                            ' exception is caught and no menu is shown, but lastrect2 stays
                            ' incremented.
                            lastrect2 = lastrect2 + 1
                            ' Stored in picture box coordinates, not screen coordinates.
                            rect2(lastrect2).X = startpoint.X - pictureorigin.X
                            rect2(lastrect2).Y = startpoint.Y - pictureorigin.Y
                            rect2(lastrect2).Width = endpoint.X - startpoint.X
                            rect2(lastrect2).Height = endpoint.Y - startpoint.Y
                            rect2level(lastrect2) = If(MouseUpMethod = "black", 0, 255)

                            Application.DoEvents()
                            PictureBox2.Refresh()
                            ContextMenuConfirmTripple.Show(Me, New Point(e.X + pictureorigin.X - Me.Left, e.Y + pictureorigin.Y - Me.Top - 40))
                        End If
                    Else
                        PictureBox2.Refresh()
                        PictureBox2.Cursor = Cursors.Default
                    End If
                Else
                    PictureBox2.Refresh()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub


    Private Sub Form1_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        mainformactive = False
    End Sub

    ''' <summary>
    ''' Returns Nothing when no encoder matches or an error occurs.
    ''' </summary>
    Function GetCodecInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        Try
            encoders = ImageCodecInfo.GetImageEncoders()
            For j = 0 To encoders.Length - 1
                If encoders(j).MimeType = mimeType Then
                    Return encoders(j)
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' The base lays out the docked and anchored controls and raises Resize, whose handler
        ' runs resizewindow at once.
        MyBase.OnResize(e)
        Invalidate() ' Makes the form repaint itself.
        ' The timer tick runs resizewindow once more, after the resize. The tick stops the
        ' timer, so it runs once per tick.
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        resizewindow(1)
        Timer1.Stop()
    End Sub

    Public Sub checklicense()

        Try
            ' Short codes fall back to demo mode with no message. A licensecode of Nothing throws
            ' here and the catch also selects demo mode.
            If licensecode.Length < 12 Then
                demoversion = True
                licensecode = ""
                Return
            End If

            Dim strlicense As String = licensecode
            Dim tempAsc(9) As Integer
            Dim key As Integer
            Dim strdate As String
            Dim dashpos As Integer
            Dim keyid As Integer
            Dim keycheck As Long

            ' Anything after the first dash is split off, but only when the dash is past index 1.
            ' Only the part before it is checked.
            dashpos = strlicense.IndexOf("-")

            If dashpos > 1 Then
                strdate = strlicense.Substring(dashpos + 1).Trim()
                strlicense = strlicense.Substring(0, dashpos)
            End If

            ' The first 8 characters feed the checksum, each as its character code minus 65.
            For i As Integer = 0 To 7
                tempAsc(i) = Asc(strlicense.Substring(i, 1)) - 65
                key = key + tempAsc(i) * 31
            Next
            key = key - tempAsc(3) * 3
            key = 1500 + key

            ' Characters 9 to 12 must equal the checksum written in decimal.
            If strlicense.Substring(8, 4) <> key.ToString Then
                demoversion = True
                licensecode = ""
                MessageBox.Show("You have entered an incorrect license code.  System reverts back to Demo mode**.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If

            ' Characters 13 to 15 and 16 to 24 are converted from text to numbers. A shorter or
            ' non-numeric code throws, and the catch silently selects demo mode.
            keycheck = strlicense.Substring(15, 9)
            keyid = strlicense.Substring(12, 3) - 100

            ' The 9-digit number modulo 37 must equal the 3-digit field minus 100.
            If keycheck Mod 37 <> keyid Then

                demoversion = True
                licensecode = ""
                MessageBox.Show("You have entered an incorrect license code.  System reverts back to Demo mode***.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return

            Else
                demoversion = False
            End If
        Catch ex As Exception
            demoversion = True

            Return

        End Try

    End Sub

    Public Sub createvimage()
        Dim bmp As BitmapData
        Dim memptr As IntPtr
        Dim pptr As IntPtr
        Dim rect As Rectangle
        Dim i As Integer
        Dim k As Integer
        Dim t As Integer
        Dim stride As Integer
        Dim width As Integer = pageimage.Width
        Dim height As Integer = pageimage.Height

        rect = New Rectangle(0, 0, width, height)
        Try

            ' 1-bit and 8-bit pages are copied as they are. Every other format is locked as 24-bit
            ' RGB, 3 bytes per pixel.
            If pageimage.PixelFormat = PixelFormat.Format1bppIndexed Then
                bmp = pageimage.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format1bppIndexed)
                ' Get the pointer to the first row of the image data.
                pptr = bmp.Scan0
                ' For now, just assume there is only one plane.
                If vimage.buffwidth <> 0 Then freeimage(vimage)
                ' Any previous buffer is freed first; a buffwidth of 0 means none is allocated.
                ' The same rule applies before every allocimage call below.
                rcode = allocimage(vimage, width, height, 1)
                ' Source and destination row sizes can differ because of padding. Offsets are
                ' therefore computed from bmp.Stride and buffwidth separately.
                stride = bmp.Stride
                memptr = vimage.ibuff
                ' Rows are written bottom-up: bitmap row i goes to buffer row height - i - 1. With
                ' height 100, row 0 lands in row 99.
                For i = 0 To height - 1
                    ' This is where you would want to do the actual
                    ' processing of the input data.
                    k = i * stride
                    t = (height - i - 1) * vimage.buffwidth
                    CopyData(memptr + t, pptr + k, (width + 7) \ 8)
                Next
            ElseIf pageimage.PixelFormat = PixelFormat.Format8bppIndexed Then
                bmp = pageimage.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format8bppIndexed)
                pptr = bmp.Scan0
                ' For now, just assume there is only one plane.
                If vimage.buffwidth <> 0 Then freeimage(vimage)
                rcode = allocimage(vimage, width, height, 8)
                stride = bmp.Stride
                memptr = vimage.ibuff
                For i = 0 To height - 1
                    ' This is where you would want to do the actual
                    ' processing of the input data.
                    k = i * stride
                    t = (height - i - 1) * vimage.buffwidth
                    CopyData(memptr + t, pptr + k, width)
                Next
            Else

                bmp = pageimage.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                ' Get the pointer to the first row of the image data.
                pptr = bmp.Scan0
                ' For now, just assume there is only one plane.
                If vimage.buffwidth <> 0 Then freeimage(vimage)
                rcode = allocimage(vimage, width, height, 24)
                stride = bmp.Stride
                memptr = vimage.ibuff
                For i = 0 To height - 1
                    ' This is where you would want to do the actual
                    ' processing of the input data.
                    k = i * stride
                    t = (height - i - 1) * vimage.buffwidth
                    CopyData(memptr + t, pptr + k, width * 3)
                Next
            End If
            pageimage.UnlockBits(bmp)
        Catch ex As Exception
            MessageBox.Show("Error CreateVimage", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds vimage as a 1-bit image in two steps: 24-bit RGB in vimage2, then palette indices in
    ''' vimage3, then 1 bit in vimage. Both intermediates are freed at the end.
    ''' </summary>
    Public Sub createvimage_1bit(ByVal pageimage As System.Drawing.Bitmap, ByVal deletebmp As Boolean)
        Dim bmp As BitmapData
        Dim memptr As IntPtr
        Dim pptr As IntPtr
        Dim rect As Rectangle
        Dim i As Integer
        Dim k As Integer
        Dim t As Integer
        Dim stride As Integer
        Dim width As Integer
        Dim height As Integer
        Dim Nodither As Integer

        Try


            width = pageimage.Width
            height = pageimage.Height
            rect = New Rectangle(0, 0, width, height)
            bmp = pageimage.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            pptr = bmp.Scan0
            ' For now, just assume there is only one plane.
            If vimage2.buffwidth <> 0 Then freeimage(vimage2)
            rcode = allocimage(vimage2, width, height, 24)
            stride = bmp.Stride
            memptr = vimage2.ibuff
            For i = 0 To height - 1
                ' This is where you would want to do the actual
                ' processing of the input data.
                k = i * stride
                t = (height - i - 1) * vimage2.buffwidth
                CopyData(memptr + t, pptr + k, width * 3)
            Next
            pageimage.UnlockBits(bmp)

            ' With deletebmp set, the caller's bitmap is disposed after its pixels are copied. The
            ' caller must not use it afterwards.
            If deletebmp Then pageimage.Dispose()
            '24 bit to 8 bit conversion
            '' Convert 8-bit to 1-bit
            If vimage3.buffwidth <> 0 Then freeimage(vimage3)
            rcode = allocimage(vimage3, width, height, 8)

            ' Convert the RGB data of Vimage1 into pal color index and 
            ' place into Vimage8bit
            rcode = convertrgbtopal(235, vimage2, vimage3)

            '' Create the output 1-bit image and convert from 8 to 1
            '' Create an OutputVImage so that we can preserve the input data
            If vimage.buffwidth <> 0 Then freeimage(vimage)
            rcode = allocimage(vimage, width, height, 1)
            Nodither = 1
            rcode = convert8bitto1bit(Nodither, vimage3, vimage)

            ' free the vimage 24 and 8
            If vimage3.buffwidth <> 0 Then freeimage(vimage3)
            If vimage2.buffwidth <> 0 Then freeimage(vimage2)
        Catch ex As Exception
            MessageBox.Show("Error.  Cannot create Vimage1.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same 24-bit copy as the 1-bit path, but the palette conversion writes straight into vimage.
    ''' Only vimage2 needs freeing.
    ''' </summary>
    Public Sub createvimage_8bit(ByVal pageimage As System.Drawing.Bitmap, ByVal deletebmp As Boolean)
        Dim bmp As BitmapData
        Dim memptr As IntPtr
        Dim pptr As IntPtr
        Dim rect As Rectangle
        Dim i As Integer
        Dim k As Integer
        Dim t As Integer
        Dim stride As Integer
        Dim width As Integer
        Dim height As Integer

        Try
            width = pageimage.Width
            height = pageimage.Height
            rect = New Rectangle(0, 0, width, height)
            bmp = pageimage.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            pptr = bmp.Scan0
            ' For now, just assume there is only one plane.
            If vimage2.buffwidth <> 0 Then freeimage(vimage2)
            rcode = allocimage(vimage2, width, height, 24)
            stride = bmp.Stride
            memptr = vimage2.ibuff
            For i = 0 To height - 1
                ' This is where you would want to do the actual
                ' processing of the input data.
                k = i * stride
                t = (height - i - 1) * vimage2.buffwidth
                CopyData(memptr + t, pptr + k, width * 3)
            Next
            pageimage.UnlockBits(bmp)

            If deletebmp Then pageimage.Dispose()
            If vimage.buffwidth <> 0 Then freeimage(vimage)
            rcode = allocimage(vimage, width, height, 8)

            ' Convert the RGB data of Vimage1 into pal color index and 
            ' place into Vimage8bit
            rcode = convertrgbtopal(235, vimage2, vimage)
            If vimage2.buffwidth <> 0 Then freeimage(vimage2)
        Catch ex As Exception
            MessageBox.Show("Error.  Cannot create Vimage8.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the page into vimage as 24-bit data with no conversion. Rows are flipped like the
    ''' other copies.
    ''' </summary>
    Public Sub createvimage_24bit(ByVal pageimage As System.Drawing.Bitmap, ByVal deletebmp As Boolean)
        Dim bmp As BitmapData
        Dim memptr As IntPtr
        Dim pptr As IntPtr
        Dim rect As Rectangle
        Dim i As Integer
        Dim k As Integer
        Dim t As Integer
        Dim stride As Integer
        Dim width As Integer
        Dim height As Integer
        Try

            width = pageimage.Width
            height = pageimage.Height
            rect = New Rectangle(0, 0, width, height)
            bmp = pageimage.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            pptr = bmp.Scan0
            ' For now, just assume there is only one plane.
            If vimage.buffwidth <> 0 Then freeimage(vimage)
            rcode = allocimage(vimage, width, height, 24)
            stride = bmp.Stride
            memptr = vimage.ibuff
            For i = 0 To height - 1
                ' This is where you would want to do the actual
                ' processing of the input data.
                k = i * stride
                t = (height - i - 1) * vimage.buffwidth
                CopyData(memptr + t, pptr + k, width * 3)
            Next
            pageimage.UnlockBits(bmp)

            If deletebmp Then pageimage.Dispose()
        Catch ex As Exception
            MessageBox.Show("Error.  Cannot create Vimage24.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub ButtonThumbnails2_Click(sender As System.Object, e As System.EventArgs)
        showthumbnails()
    End Sub

    Private Sub ButtonThumbnails_Click(sender As System.Object, e As System.EventArgs)
        showthumbnails()
    End Sub


    Private Sub OpenFileToolStripMenuItemMenuOpen_Click(sender As System.Object, e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
        openfile()
    End Sub

    Private Sub SaveAsRangeOfPagesTIFFToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveAsRangeOfPagesTIFFToolStripMenuItem.Click

        Dim frompage As Integer
        Dim topage As Integer

        frmPageRange = New FormFromToPage
        frmPageRange.Label1.Text = "Please specify page range (1-" & ListBox1.Items.Count & ")."
        ' Tag is cleared so that only a dialog that sets it to "OK" triggers a save. Closing it
        ' any other way cancels.
        frmPageRange.Tag = ""
        frmPageRange.TextBoxFrom.Text = 1
        frmPageRange.TextBoxTo.Text = ListBox1.Items.Count

        frmPageRange.ShowDialog()
        If frmPageRange.Tag = "OK" Then
            ' The dialog uses 1-based page numbers and savepages takes 0-based indexes.
            ' Non-numeric input gives Val = 0, so frompage becomes -1 and is rejected below.
            frompage = Val(frmPageRange.TextBoxFrom.Text) - 1
            topage = Val(frmPageRange.TextBoxTo.Text) - 1
            If frompage < 0 Or topage > ListBox1.Items.Count - 1 Then
                MessageBox.Show("Incorrect page range.", "Save File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If topage < frompage Then
                MessageBox.Show("Incorrect page range.", "Save File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            savepages(frompage, topage)
        End If
    End Sub

    Private Sub SaveAsAllPagesTIFFToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveAsAllPagesTIFFToolStripMenuItem.Click, SaveAsToolStripMenuItemAlt.Click, ToolStripButtonSaveFile.Click
        savepages(0, ListBox1.Items.Count - 1)
    End Sub

    ''' <summary>
    ''' Opens sourcefile: lists its pages in ListBox1, drops the pages and edits of the file open
    ''' before, and shows the first page. A file that cannot be read as a TIFF leaves what was
    ''' open as it was.
    ''' </summary>
    Private Function openfile2() As Integer
        Dim totalpages As Integer
        Dim pagearray(0) As Integer
        Dim i As Integer
        Try
            rcode = tiffgetpageinfo(sourcefile, totalpages, pagearray(0), 0)
            If rcode <> 0 Or totalpages < 1 Then
                MessageBox.Show(sourcefile & " cannot be opened as a TIFF file.", "Open File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                sourcefile = currentfile
                Return -1
            End If
            For Each filetodelete As String In System.IO.Directory.GetFiles(tempfolder, "page*.tif")
                System.IO.File.Delete(filetodelete)
            Next
            Array.Clear(thumbs, 0, thumbs.Length)
            Array.Clear(props, 0, props.Length)
            ListBox1.Items.Clear()
            For i = 0 To totalpages - 1
                ListBox1.Items.Add(i)
            Next
            highestpage = totalpages - 1
            currentfile = sourcefile
            pagechanged = False
            VScrollBar3.Value = 0
            PictureBox2.Enabled = True
            PanelOptions.Enabled = True
            EditToolStripMenuItem.Enabled = True
            ViewToolStripMenuItem.Enabled = True
            PagesToolStripMenuItem.Enabled = True
            ToolStripButtonSaveFile.Enabled = True
            ToolStripButtonActual.Enabled = True
            ToolStripButtonWidth.Enabled = True
            ToolStripButtonFit.Enabled = True
            ToolStripButtonZoomin.Enabled = True
            ToolStripButtonZoomout.Enabled = True
            FileToolStripMenuItem_Click(Me, EventArgs.Empty)
            openpage(0, True)
            If thumbsenabled Then createthumbnails(0)
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Open File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Writes the pages at display positions frompage to topage, edited pages as edited, each
    ''' with its own resolution and compression, to a TIFF file the user names. Demo mode adds
    ''' the DEMO page last.
    ''' </summary>
    Private Sub savepages(ByVal frompage As Integer, ByVal topage As Integer)
        Dim target As String
        Dim tempfile As String = tempfolder & "save.tif"
        Dim shownpage As Integer = currentpage
        Dim p As Integer
        If lastrect2 >= 0 Then
            checkredactionstatus()
            Exit Sub
        End If
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Title = "Save File"
        SaveFileDialog1.Filter = "TIFF Files (*.tif)|*.tif"
        SaveFileDialog1.DefaultExt = "tif"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        target = SaveFileDialog1.FileName
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The pages are read from the open file while they are written, so the new file is
            ' built in the temp folder and copied over the target at the end.
            If System.IO.File.Exists(tempfile) Then System.IO.File.Delete(tempfile)
            For i As Integer = frompage To topage
                p = ListBox1.Items(i)
                openpage(i, False)
                tiffsetxyresolution(props(p).resx, props(p).resy, 2)
                rcode = savetifpage(tempfile, vimage, props(p).tiffcompression, i - frompage)
                If rcode <> 0 Then Throw New Exception("Error saving page " & (i + 1) & ".  " & rcode)
            Next
            If demoversion Then
                tiffsetxyresolution(200, 200, 2)
                rcode = savetifpage(tempfile, vimage_demo, 4, topage - frompage + 1)
            End If
            System.IO.File.Copy(tempfile, target, True)
            System.IO.File.Delete(tempfile)
            If frompage = 0 And topage = ListBox1.Items.Count - 1 Then pagechanged = False
            Me.Cursor = Cursors.Default
            ' Saved over the open file: the saved file is the one open now.
            If System.IO.Path.GetFullPath(target) = System.IO.Path.GetFullPath(sourcefile) Then
                openfile2()
            Else
                openpage(shownpage, True)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Save File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            openpage(shownpage, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the DEMO page that demo mode adds after the pages of every saved file: a 1-bit
    ''' letter page at 200 dpi, kept in vimage_demo.
    ''' </summary>
    Private Sub createdemopage()
        Try
            Dim demo As New Bitmap(1700, 2200, PixelFormat.Format24bppRgb)
            Dim g As Graphics = Graphics.FromImage(demo)
            Dim centred As New StringFormat
            centred.Alignment = StringAlignment.Center
            centred.LineAlignment = StringAlignment.Center
            g.Clear(Color.White)
            g.DrawString("DEMO", New Font(FontFamily.GenericSansSerif, 360, FontStyle.Bold, GraphicsUnit.Pixel), Brushes.Black, New RectangleF(0, 0, demo.Width, demo.Height), centred)
            g.Dispose()
            createvimage_1bit(demo, True)
            ' The page moves to vimage_demo, so that loading pages into vimage leaves it alone.
            vimage_demo = vimage
            vimage = New imgdes
        Catch ex As Exception
            MessageBox.Show("Error creating the DEMO page.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Redactions drawn but not yet accepted must be accepted or undone before other work.
    ''' </summary>
    Private Sub checkredactionstatus()
        MessageBox.Show("You have pending redactions.  Please accept or undo them first (Redaction button).", "Redactions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub ActualSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualSizeToolStripMenuItem.Click, ToolStripButtonActual.Click
        size2actual()
    End Sub

    Private Sub SizetoFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizetoFitToolStripMenuItem.Click, ToolStripButtonFit.Click
        size2fit()
    End Sub

    Private Sub SizetoWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizetoWidthToolStripMenuItem.Click, ToolStripButtonWidth.Click
        size2width()
    End Sub

    Private Sub ZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomInToolStripMenuItem.Click, ToolStripButtonZoomin.Click
        zoom(1)
    End Sub

    Private Sub ZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomOutToolStripMenuItem.Click, ToolStripButtonZoomout.Click
        zoom(0)
    End Sub

    Private Sub FirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstPageToolStripMenuItem.Click, ToolStripButtonPagesFirst.Click
        openpage(0, True)
    End Sub

    Private Sub PriorPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriorPageToolStripMenuItem.Click, ToolStripButtonPagesPrior.Click, PreviousPageToolStripMenuItem.Click
        openpage(currentpage - 1, True)
    End Sub

    Private Sub NextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextPageToolStripMenuItem.Click, ToolStripButtonPagesNext.Click, NextPageToolStripMenuItem1.Click
        openpage(currentpage + 1, True)
    End Sub

    Private Sub LastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastPageToolStripMenuItem.Click, ToolStripButtonPagesLast.Click
        openpage(ListBox1.Items.Count - 1, True)
    End Sub

    Private Sub SelectPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectPageToolStripMenuItem.Click, ToolStripButtonPagesSelect.Click, SelectAPageToolStripMenuItem.Click
        frmPages = New FormPages
        frmPages.Label1.Text = "Please specify a page (1-" & ListBox1.Items.Count & ")."
        frmPages.TextBoxPage.Text = currentpage + 1
        frmPages.ShowDialog()
        ' openpage beeps on a page out of range and leaves the current page.
        If frmPages.Tag = "OK" Then openpage(Val(frmPages.TextBoxPage.Text) - 1, True)
    End Sub

    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        openpage(ListBox1.SelectedIndex, True)
    End Sub

    Private Sub Page1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Page1.MouseDown, Page2.MouseDown, Page3.MouseDown, Page4.MouseDown, Page5.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            openpage(VScrollBar3.Value + CInt(sender.Tag) - 1, True)
            ContextMenuStripThumbnails.Show(sender, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' The picture sits in the scrolling Panel1: a click gives the panel the focus, so that the
    ''' mouse wheel and keys scroll the page.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Panel1.Focus()
    End Sub

    Private Sub ToolStripButtonOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpenFile.Click
        openfile()
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If lastrect2 >= 0 Then checkredactionstatus()
    End Sub

    ''' <summary>
    ''' Saving, printing and converting need an open file. Greyed, their shortcuts do nothing too, so
    ''' this runs at the start and when a file opens as well.
    ''' </summary>
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
        Dim fileopen As Boolean = ListBox1.Items.Count > 0
        SaveAsToolStripMenuItem.Enabled = fileopen
        SaveAsAllPagesTIFFToolStripMenuItem.Enabled = fileopen
        SaveAsToolStripMenuItemAlt.Enabled = fileopen
        PrintToolStripMenuItemA.Enabled = fileopen
        PrintToolStripMenuItemB.Enabled = fileopen
        TIFF2PDFToolStripMenuItem.Enabled = fileopen
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        closeapplication()
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        MessageBox.Show(Me.Text & vbCrLf & "Version " & Application.ProductVersion, "About " & appname, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Dim s As String = "Open a TIFF file with File > Open File.  The pages show one at a time, with thumbnails on the left; the View and Pages menus and the toolbar change the display and the page."
        s = s & vbCrLf & vbCrLf & "The buttons beside the page and the Edit menu change the current page.  Restore Page drops the changes made to it."
        s = s & vbCrLf & vbCrLf & "File > Save As writes all pages, or a range of pages, to a TIFF file, edited pages as edited."
        MessageBox.Show(s, "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Only a code that checklicense accepts is stored, and it turns demo mode off.
    ''' </summary>
    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Dim code As String = InputBox("Please enter your license code.", "Register")
        If code = "" Then Exit Sub
        licensecode = code
        checklicense()
        If demoversion = False Then
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Daldanor Inc\TIFF FixIT").SetValue("Lic", licensecode)
            RegisterToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads page index of file into props(p), as openpage does for a source page.
    ''' </summary>
    Private Sub readprops(ByVal file As String, ByVal index As Integer, ByVal p As Integer)
        Dim info As TiffDataEx
        Dim rez As Integer
        rcode = tiffinfopagebyindexex(file, info, index)
        props(p).color = info.vbitcount
        props(p).tiffcompression = info.comp
        props(p).fillorder = info.fillorder
        props(p).multistrip = info.rowsperstrip < info.length / 2
        props(p).imagewidth = info.width
        props(p).imageheight = info.length
        tiffgetxyresolutionpagebyindex(file, props(p).resx, props(p).resy, rez, index)
    End Sub

    ''' <summary>
    ''' Keeps vimage as the current page's edit: the page's temp file, which openpage then shows,
    ''' its size and depth in props, a new thumbnail, and the file marked changed.
    ''' </summary>
    Private Sub keeppage()
        Dim p As Integer = ListBox1.Items(currentpage)
        Dim tfile As String = tempfolder & "page" & p & ".tif"
        Dim info As TiffDataEx
        tiffsetxyresolution(props(p).resx, props(p).resy, 2)
        rcode = savetifpage(tfile, vimage, 1, 0)
        If rcode <> 0 Then Throw New Exception("Error keeping the changed page.  " & rcode)
        rcode = tiffinfopagebyindexex(tfile, info, 0)
        props(p).color = info.vbitcount
        props(p).imagewidth = info.width
        props(p).imageheight = info.length
        thumbs(p) = Nothing
        pagechanged = True
        showpages(currentpage)
    End Sub

    ''' <summary>
    ''' Shows the page at a display position and builds the thumbnails again, after pages
    ''' changed, moved, came in or went out. The strip stays where it is while it shows the page,
    ''' else starts from the page before it; it stays full where there are pages enough.
    ''' </summary>
    Private Sub showpages(ByVal position As Integer)
        openpage(position, True)
        Dim first As Integer = VScrollBar3.Value
        If position < first Or position > first + 4 Then first = position - 1
        If thumbsenabled Then createthumbnails(Math.Max(0, Math.Min(first, ListBox1.Items.Count - 5)) + 1)
    End Sub

    ''' <summary>
    ''' Replaces vimage with vimage2, the result of an operation that makes a new image.
    ''' </summary>
    Private Sub takevimage2()
        If rcode <> 0 Then Throw New Exception("Error changing the page.  " & rcode)
        freeimage(vimage)
        vimage = vimage2
        vimage2 = New imgdes
    End Sub

    Private Sub ButtonInsertPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInsertPage.Click, InsertPageToolStripMenuItem.Click
        Dim file As String
        Dim totalpages As Integer
        Dim pagearray(0) As Integer
        Dim index As Integer = 0
        Dim p As Integer
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = "Insert Page"
        OpenFileDialog1.Filter = "TIFF Files (*.tif)|*.tif|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        file = OpenFileDialog1.FileName
        Try
            rcode = tiffgetpageinfo(file, totalpages, pagearray(0), 0)
            If rcode <> 0 Or totalpages < 1 Then
                MessageBox.Show(file & " cannot be opened as a TIFF file.", "Insert Page", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If totalpages > 1 Then
                frmPages = New FormPages
                frmPages.Label1.Text = "Please specify the page to insert (1-" & totalpages & ")."
                frmPages.TextBoxPage.Text = 1
                frmPages.ShowDialog()
                If frmPages.Tag <> "OK" Then Exit Sub
                index = Val(frmPages.TextBoxPage.Text) - 1
                If index < 0 Or index > totalpages - 1 Then
                    MessageBox.Show("Incorrect page number.", "Insert Page", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
            ' The new page takes an index after every source page and every page inserted before.
            ' Its copy as inserted is what Restore goes back to.
            p = highestpage + 1
            readprops(file, index, p)
            If vimage.buffwidth <> 0 Then freeimage(vimage)
            rcode = allocimage(vimage, props(p).imagewidth, props(p).imageheight, props(p).color)
            rcode = loadtifpagebyindex(file, vimage, index)
            tiffsetxyresolution(props(p).resx, props(p).resy, 2)
            If rcode = 0 Then rcode = savetifpage(tempfolder & "page" & p & "_inserted.tif", vimage, props(p).tiffcompression, 0)
            If rcode <> 0 Then Throw New Exception("Error inserting the page.  " & rcode)
            IO.File.Copy(tempfolder & "page" & p & "_inserted.tif", tempfolder & "page" & p & ".tif", True)
            highestpage = p
            thumbs(p) = Nothing
            ListBox1.Items.Insert(currentpage, p)
            pagechanged = True
            showpages(currentpage)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Insert Page", MessageBoxButtons.OK, MessageBoxIcon.Error)
            openpage(currentpage, True)
        End Try
    End Sub

    Private Sub ButtonMovePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMovePage.Click, MovePageToolStripMenuItem.Click, ToolStripMenuItemMovePage.Click
        Dim position As Integer
        Dim p As Integer = ListBox1.Items(currentpage)
        frmPagesMove = New FormPagesMove
        frmPagesMove.Label1.Text = "Move page " & (currentpage + 1) & " to position (1-" & ListBox1.Items.Count & ")."
        frmPagesMove.TextBoxPage.Text = currentpage + 1
        frmPagesMove.ShowDialog()
        If frmPagesMove.Tag <> "OK" Then Exit Sub
        position = Val(frmPagesMove.TextBoxPage.Text) - 1
        If position < 0 Or position > ListBox1.Items.Count - 1 Then
            MessageBox.Show("Incorrect page position.", "Move Page", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ListBox1.Items.RemoveAt(currentpage)
        ListBox1.Items.Insert(position, p)
        pagechanged = True
        showpages(position)
    End Sub

    Private Sub ButtonExcludePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExcludePage.Click, ExcludePageToolStripMenuItem.Click, ToolStripMenuItemExcludePage.Click
        If ListBox1.Items.Count < 2 Then
            MessageBox.Show("The last remaining page cannot be excluded.", "Exclude Page", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' CTRL held skips the confirmation, as the button's tooltip says.
        If (Control.ModifierKeys And Keys.Control) = 0 Then
            If MessageBox.Show("Exclude page " & (currentpage + 1) & " from the document?", "Exclude Page", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        End If
        ListBox1.Items.RemoveAt(currentpage)
        pagechanged = True
        showpages(Math.Min(currentpage, ListBox1.Items.Count - 1))
    End Sub

    Private Sub ButtonRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRotate.Click
        ContextMenuStripRotate.Show(ButtonRotate, New Point(ButtonRotate.Width, 0))
    End Sub

    Private Sub Clockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClockwiseToolStripMenuItem.Click, ToolStripMenuItem90.Click
        rotatepage(90)
    End Sub

    Private Sub CounterClockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CounterClockwiseToolStripMenuItem.Click, ToolStripMenuItem270.Click
        rotatepage(270)
    End Sub

    Private Sub Upside_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpsideToolStripMenuItem.Click, ToolStripMenuItem180.Click
        rotatepage(180)
    End Sub

    ''' <summary>
    ''' Turns the current page clockwise by 90, 180 or 270 degrees.
    ''' </summary>
    Private Sub rotatepage(ByVal degrees As Integer)
        Dim p As Integer = ListBox1.Items(currentpage)
        Dim resx As Integer = props(p).resx
        Try
            If degrees = 270 Then
                rcode = rotate90(1, vimage, vimage2) : takevimage2()
            Else
                For turn As Integer = 90 To degrees Step 90
                    rcode = rotate90(0, vimage, vimage2) : takevimage2()
                Next
            End If
            ' A quarter turn swaps the two resolutions.
            If degrees <> 180 Then
                props(p).resx = props(p).resy
                props(p).resy = resx
            End If
            keeppage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Rotate", MessageBoxButtons.OK, MessageBoxIcon.Error)
            openpage(currentpage, True)
        End Try
    End Sub

    Private Sub ButtonInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInvert.Click, InvertPageToolStripMenuItem.Click
        Try
            rcode = negative(vimage, vimage)
            keeppage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Invert Page", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the current page's edits: an inserted page goes back to its copy as inserted, any
    ''' other page to its source.
    ''' </summary>
    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click, RestorePageToolStripMenuItem.Click
        Dim p As Integer = ListBox1.Items(currentpage)
        Dim tfile As String = tempfolder & "page" & p & ".tif"
        Dim inserted As String = tempfolder & "page" & p & "_inserted.tif"
        Try
            If IO.File.Exists(inserted) Then
                IO.File.Copy(inserted, tfile, True)
                readprops(inserted, 0, p)
            Else
                IO.File.Delete(tfile)
                readprops(sourcefile, p, p)
            End If
            thumbs(p) = Nothing
            showpages(currentpage)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Restore Page", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' The compressions the page writer offers, by name and TIFF compression code.
    Private ReadOnly compressionnames As String() = {"None", "LZW", "PackBits", "CCITT G3", "CCITT G4"}
    Private ReadOnly compressioncodes As Integer() = {1, 5, 32773, 3, 4}

    Private Sub ButtonFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFormat.Click, FormattingToolStripMenuItem.Click
        Dim p As Integer = ListBox1.Items(currentpage)
        Dim resx As Integer = props(p).resx
        Dim resy As Integer = props(p).resy
        Dim color As Integer
        Dim resample As Boolean
        Dim named As Integer = Array.IndexOf(compressioncodes, props(p).tiffcompression)
        frmFormat = New FormFormat
        With frmFormat
            If resx = resy Then .TextBoxResXY.Text = resx
            .TextBoxResX.Text = resx
            .TextBoxResY.Text = resy
            .TextBoxColors.Text = props(p).color
            .TextBoxCompression.Text = If(named < 0, CStr(props(p).tiffcompression), compressionnames(named))
            .ComboBoxColorsNew.Items.AddRange(New String() {"1", "8", "24"})
            .ComboBoxColorsNew.SelectedItem = CStr(props(p).color)
            If named >= 0 Then .ComboBoxCompressionNew.SelectedItem = compressionnames(named)
            .CheckBoxFillorder.Checked = props(p).fillorder = 2
            .CheckBoxMultistrip.Checked = props(p).multistrip
            .ShowDialog()
            If .Tag <> "OK" Then Exit Sub
            ' A new resolution for both directions comes first; else each direction's own.
            If Val(.TextBoxResXYnew.Text) > 0 Then
                resx = Val(.TextBoxResXYnew.Text)
                resy = resx
                resample = .CheckBoxResampleXY.Checked
            Else
                If Val(.TextBoxResXnew.Text) > 0 Then resx = Val(.TextBoxResXnew.Text)
                If Val(.TextBoxResYnew.Text) > 0 Then resy = Val(.TextBoxResYnew.Text)
                resample = .CheckBoxResampleXandY.Checked
            End If
            color = Val(.ComboBoxColorsNew.Text)
            props(p).tiffcompression = compressioncodes(Math.Max(0, Array.IndexOf(compressionnames, .ComboBoxCompressionNew.Text)))
            props(p).fillorder = If(.CheckBoxFillorder.Checked, 2, 1)
            props(p).multistrip = .CheckBoxMultistrip.Checked
        End With
        Try
            ' Resampling scales the pixels so that the page keeps its size in inches.
            If resample And (resx <> props(p).resx Or resy <> props(p).resy) Then
                If vimage2.buffwidth <> 0 Then freeimage(vimage2)
                rcode = allocimage(vimage2, Math.Max(1, CInt(props(p).imagewidth * resx / props(p).resx)), Math.Max(1, CInt(props(p).imageheight * resy / props(p).resy)), props(p).color)
                If rcode = 0 Then rcode = resizeex(vimage, vimage2, 1)
                takevimage2()
            End If
            props(p).resx = resx
            props(p).resy = resy
            If color <> props(p).color Then createvimage_bits(Image.FromHbitmap(vimage.hBitmap), color)
            keeppage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Formatting", MessageBoxButtons.OK, MessageBoxIcon.Error)
            openpage(currentpage, True)
        End Try
    End Sub

    ' The grey level each pending redaction rectangle is filled with: 0 black, 255 white.
    Dim rect2level(999) As Integer

    ''' <summary>
    ''' Starts a selection on the page: the cursor becomes a cross and the mouse handlers draw
    ''' the rubber band, then act by method ("black", "white", "clean", "deskew").
    ''' </summary>
    Private Sub startselection(ByVal method As String)
        MouseUpMethod = method
        PictureBox2.Cursor = Cursors.Cross
    End Sub

    ''' <summary>
    ''' A rectangle in PictureBox2's coordinates as the page's pixels, through the size shown.
    ''' </summary>
    Private Function topagepixels(ByVal r As Rectangle) As Rectangle
        Dim sx As Double = img.Width / PictureBox2.Image.Width
        Dim sy As Double = img.Height / PictureBox2.Image.Height
        Return Rectangle.Intersect(Rectangle.FromLTRB(CInt(r.Left * sx), CInt(r.Top * sy), CInt(r.Right * sx), CInt(r.Bottom * sy)), New Rectangle(0, 0, img.Width, img.Height))
    End Function

    ''' <summary>
    ''' Sets an area of the page, in its pixels, to a grey level (0 black, 255 white).
    ''' </summary>
    Private Sub fillarea(ByVal r As Rectangle, ByVal level As Integer)
        If r.Width < 1 Or r.Height < 1 Then Exit Sub
        vimage.stx = r.Left : vimage.sty = r.Top : vimage.endx = r.Right - 1 : vimage.endy = r.Bottom - 1
        rcode = zeroimage(level, vimage)
        vimage.stx = 0 : vimage.sty = 0 : vimage.endx = img.Width - 1 : vimage.endy = img.Height - 1
    End Sub

    Private Sub ButtonRedaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRedaction.Click
        ContextMenuStripRedaction.Show(ButtonRedaction, New Point(ButtonRedaction.Width, 0))
    End Sub

    Private Sub ContextMenuStripRedaction_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripRedaction.Opening
        For Each item As ToolStripItem In {ToolStripSeparatorUndo, ConfirmUnconfirmedRedactionToolStripMenuItem, ToolStripSeparatorUndo1, UndoLastUnconfirmedRedactionToolStripMenuItem, UndoAllUnconfirmedRedactionsToolStripMenuItem, ToolStripSeparatorUndo2}
            item.Visible = lastrect2 >= 0
        Next
    End Sub

    Private Sub Black_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBlack.Click, BlackToolStripMenuItem.Click
        startselection("black")
    End Sub

    Private Sub White_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemWhite.Click, WhiteToolStripMenuItem.Click
        startselection("white")
    End Sub

    ''' <summary>
    ''' Fills every pending rectangle with its colour and ends the redaction.
    ''' </summary>
    Private Sub AcceptRedactions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcceptCompleteToolStripMenuItem.Click, ConfirmUnconfirmedRedactionToolStripMenuItem.Click
        Try
            For i As Integer = 0 To lastrect2
                fillarea(topagepixels(rect2(i)), rect2level(i))
            Next
            lastrect2 = -1
            MouseUpMethod = ""
            keeppage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Redactions", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AcceptContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcceptContinueToolStripMenuItem.Click
        PictureBox2.Cursor = Cursors.Cross
    End Sub

    Private Sub UndoLastRedaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelToolStripMenuItem.Click, UndoLastUnconfirmedRedactionToolStripMenuItem.Click
        If lastrect2 >= 0 Then lastrect2 = lastrect2 - 1
    End Sub

    Private Sub UndoAllRedactions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoAllUnconfirmedRedactionsToolStripMenuItem.Click
        lastrect2 = -1
    End Sub

    Private Sub ButtonBorders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBorders.Click
        If (Control.ModifierKeys And Keys.Control) <> 0 Then MultipageBorderClean_Click(sender, e) : Exit Sub
        ContextMenuStripBorderClean.Show(ButtonBorders, New Point(ButtonBorders.Width, 0))
    End Sub

    Private Sub WhiteBorders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemWhiteBorders.Click, WhiteoutSelectedBorderAreaToolStripMenuItem.Click
        startselection("clean")
    End Sub

    Private Sub ButtonDeskew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeskew.Click
        If (Control.ModifierKeys And Keys.Control) <> 0 Then MultipageDeskew_Click(sender, e) : Exit Sub
        ContextMenuStripDeskew.Show(ButtonDeskew, New Point(ButtonDeskew.Width, 0))
    End Sub

    Private Sub ManualDeskew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemManual.Click, ManualToolStripMenuItem.Click
        startselection("deskew")
    End Sub

    ''' <summary>
    ''' Accepts the area or line just drawn: a border area is whited out; along a deskew line the
    ''' page is turned so that the line becomes level.
    ''' </summary>
    Private Sub MenuItemAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAccept.Click
        Dim a As Point = PictureBox2.PointToClient(startpoint)
        Dim b As Point = PictureBox2.PointToClient(endpoint)
        Try
            If MouseUpMethod = "clean" Then
                fillarea(topagepixels(Rectangle.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))), 255)
            ElseIf MouseUpMethod = "deskew" Then
                Dim line As Rectangle = topagepixels(New Rectangle(0, 0, Math.Abs(b.X - a.X), Math.Abs(b.Y - a.Y)))
                turnpage(Math.Atan2(Math.Sign(b.Y - a.Y) * line.Height, Math.Sign(b.X - a.X) * line.Width) * 180 / Math.PI)
            End If
            MouseUpMethod = ""
            keeppage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuItemCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCancel.Click
        MouseUpMethod = ""
        PictureBox2.Refresh()
    End Sub

    ''' <summary>
    ''' Turns the page in vimage counter-clockwise by a skew measured clockwise, so that what
    ''' lay at that angle becomes level. A line pointing left lies at the same skew as one
    ''' pointing right.
    ''' </summary>
    Private Sub turnpage(ByVal skew As Double)
        If skew > 90 Then skew = skew - 180
        If skew < -90 Then skew = skew + 180
        rcode = rotateex(-skew, vimage, vimage2, 1)
        takevimage2()
    End Sub

    ''' <summary>
    ''' The dark pixels of the page on show, looking at every stp-th pixel of every stp-th row,
    ''' about a million in all; stp gives that step.
    ''' </summary>
    Private Function darkpoints(ByRef stp As Integer) As List(Of Point)
        Dim w As Integer = img.Width, h As Integer = img.Height
        Dim data As BitmapData = img.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        Dim pixels(data.Stride * h - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(data.Scan0, pixels, 0, pixels.Length)
        img.UnlockBits(data)
        stp = Math.Max(1, CInt(Math.Sqrt(w * CDbl(h) / 1000000)))
        Dim dark As New List(Of Point)
        For y As Integer = 0 To h - 1 Step stp
            For x As Integer = 0 To w - 1 Step stp
                Dim i As Integer = y * data.Stride + x * 3
                If CInt(pixels(i)) + pixels(i + 1) + pixels(i + 2) < 384 Then dark.Add(New Point(x, y))
            Next
        Next
        Return dark
    End Function

    ''' <summary>
    ''' The skew of the page's content in degrees, clockwise positive, within 5 degrees: the angle
    ''' along which its dark pixels line up best in rows, as text lines and rules do.
    ''' </summary>
    Private Function measureskew() As Double
        Dim stp As Integer
        Dim dark As List(Of Point) = darkpoints(stp)
        Dim best As Double = 0, bestscore As Double = -1
        Dim margin As Integer = CInt(img.Width * Math.Tan(5 * Math.PI / 180)) + 1
        For tenth As Integer = -50 To 50
            Dim t As Double = Math.Tan(tenth / 10 * Math.PI / 180)
            Dim rows(img.Height + 2 * margin) As Integer
            Dim score As Double = 0
            For Each d As Point In dark
                rows(CInt(d.Y - d.X * t) + margin) += 1
            Next
            For Each n As Integer In rows
                score += CDbl(n) * n
            Next
            If score > bestscore Then bestscore = score : best = tenth / 10
        Next
        Return best
    End Function

    ''' <summary>
    ''' Deskews the page on show by its measured skew; a level page is left as it is.
    ''' </summary>
    Private Sub deskewpage()
        Dim skew As Double = measureskew()
        If skew = 0 Then Exit Sub
        turnpage(skew)
        keeppage()
    End Sub

    Private Sub AutoDeskew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAuto.Click, AutomaticToolStripMenuItem.Click
        Try
            deskewpage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Deskew", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the black areas of a 1-bit page that reach its edges white; black that does not
    ''' reach an edge stays.
    ''' </summary>
    Private Sub whiteflood()
        Dim w As Integer = img.Width, h As Integer = img.Height
        Dim data As BitmapData = img.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadWrite, PixelFormat.Format1bppIndexed)
        Dim bits(data.Stride * h - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(data.Scan0, bits, 0, bits.Length)
        Dim todo As New Stack(Of Integer)
        For x As Integer = 0 To w - 1
            todo.Push(x) : todo.Push((h - 1) * w + x)
        Next
        For y As Integer = 0 To h - 1
            todo.Push(y * w) : todo.Push(y * w + w - 1)
        Next
        ' Palette index 0 is black: a black pixel is a clear bit, and is set to make it white.
        Do While todo.Count > 0
            Dim p As Integer = todo.Pop()
            Dim x As Integer = p Mod w, y As Integer = p \ w
            Dim i As Integer = y * data.Stride + x \ 8
            Dim bit As Byte = CByte(&H80 >> (x Mod 8))
            If (bits(i) And bit) = 0 Then
                bits(i) = bits(i) Or bit
                If x > 0 Then todo.Push(p - 1)
                If x < w - 1 Then todo.Push(p + 1)
                If y > 0 Then todo.Push(p - w)
                If y < h - 1 Then todo.Push(p + w)
            End If
        Loop
        Runtime.InteropServices.Marshal.Copy(bits, 0, data.Scan0, bits.Length)
        img.UnlockBits(data)
        pageimage = img
        createvimage()
    End Sub

    ''' <summary>
    ''' White-floods the black borders of the page on show, when it is a 1-bit page.
    ''' </summary>
    Private Sub cleanpage()
        If img.PixelFormat <> PixelFormat.Format1bppIndexed Then Exit Sub
        whiteflood()
        keeppage()
    End Sub

    Private Sub WhiteFlood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemWhiteFlood.Click, WhitefloodBlackBordersToolStripMenuItem.Click
        Try
            cleanpage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clean Borders", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Draws on the page on show at its colour depth, and keeps it.
    ''' </summary>
    Private Sub drawonpage(ByVal draw As Action(Of Graphics))
        Dim p As Integer = ListBox1.Items(currentpage)
        Dim page As New Bitmap(img.Width, img.Height, PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(page)
        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height))
        draw(g)
        g.Dispose()
        createvimage_bits(page, props(p).color)
        keeppage()
    End Sub

    ''' <summary>
    ''' Makes vimage from a bitmap at 1, 8 or 24 bits; the bitmap is disposed.
    ''' </summary>
    Private Sub createvimage_bits(ByVal pageimage As Bitmap, ByVal bits As Integer)
        If bits = 1 Then
            createvimage_1bit(pageimage, True)
        ElseIf bits = 8 Then
            createvimage_8bit(pageimage, True)
        Else
            createvimage_24bit(pageimage, True)
        End If
    End Sub

    ''' <summary>
    ''' Asks a page range as Save Range of Pages does. False when it is cancelled or wrong.
    ''' </summary>
    Private Function askrange(ByVal title As String, ByRef frompage As Integer, ByRef topage As Integer) As Boolean
        frmPageRange = New FormFromToPage
        frmPageRange.Label1.Text = "Please specify page range (1-" & ListBox1.Items.Count & ")."
        frmPageRange.TextBoxFrom.Text = 1
        frmPageRange.TextBoxTo.Text = ListBox1.Items.Count
        frmPageRange.ShowDialog()
        If frmPageRange.Tag <> "OK" Then Return False
        frompage = Val(frmPageRange.TextBoxFrom.Text) - 1
        topage = Val(frmPageRange.TextBoxTo.Text) - 1
        If frompage < 0 Or topage > ListBox1.Items.Count - 1 Or topage < frompage Then
            MessageBox.Show("Incorrect page range.", title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Makes the same change to each page at display positions frompage to topage, then shows
    ''' again the page that was on show.
    ''' </summary>
    Private Sub forpages(ByVal frompage As Integer, ByVal topage As Integer, ByVal change As Action)
        Dim shown As Integer = currentpage
        Try
            For i As Integer = frompage To topage
                openpage(i, True)
                change()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        showpages(shown)
    End Sub

    ' An annotation's text height in inches, by size: Small, Medium, Large.
    Private ReadOnly annotationheights As Single() = {0.12, 0.2, 0.35}

    ''' <summary>
    ''' Asks the annotation, starting from the last one. False when it is cancelled or empty.
    ''' </summary>
    Private Function askannotation() As Boolean
        frmannotation = New FormAnnotation
        frmannotation.TextBoxText.Text = annotationtext
        frmannotation.ComboBoxPosition.SelectedIndex = lastannotationposistion
        frmannotation.ComboBoxSize.SelectedIndex = lastannotationsize
        frmannotation.ShowDialog()
        If frmannotation.Tag <> "OK" Then Return False
        If frmannotation.TextBoxText.Text.Trim() = "" Then
            MessageBox.Show("Please enter the annotation text.", "Annotation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        annotationtext = frmannotation.TextBoxText.Text
        lastannotationposistion = frmannotation.ComboBoxPosition.SelectedIndex
        lastannotationsize = frmannotation.ComboBoxSize.SelectedIndex
        Return True
    End Function

    ''' <summary>
    ''' Writes annotationtext on the page on show in black, in the corner or at the edge chosen,
    ''' a quarter inch in and as high in inches as the size chosen.
    ''' </summary>
    Private Sub annotatepage()
        Dim p As Integer = ListBox1.Items(currentpage)
        Dim font As New Font(FontFamily.GenericSansSerif, annotationheights(lastannotationsize) * props(p).resy, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim place As New StringFormat
        Dim area As New RectangleF(props(p).resx / 4, props(p).resy / 4, img.Width - props(p).resx / 2, img.Height - props(p).resy / 2)
        ' Positions 0 to 5 are top left, center and right, then bottom left, center and right.
        place.Alignment = CType(lastannotationposistion Mod 3, StringAlignment)
        place.LineAlignment = If(lastannotationposistion < 3, StringAlignment.Near, StringAlignment.Far)
        drawonpage(Sub(g) g.DrawString(annotationtext, font, Brushes.Black, area, place))
    End Sub

    Private Sub ButtonAnnotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnotation.Click, AnnotationToolStripMenuItem.Click
        If sender Is ButtonAnnotation And (Control.ModifierKeys And Keys.Control) <> 0 Then MultiAnnotations_Click(sender, e) : Exit Sub
        Try
            If askannotation() Then annotatepage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Annotation", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MultiAnnotations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiAnnotationsToolStripMenuItem.Click
        Dim frompage, topage As Integer
        If askrange("Annotation", frompage, topage) AndAlso askannotation() Then forpages(frompage, topage, AddressOf annotatepage)
    End Sub

    ' The watermark's kind last chosen: see-through or solid.
    Dim watermarkseethrough As Boolean = True

    ''' <summary>
    ''' Asks the watermark, starting from the last text. False when it is cancelled or empty.
    ''' </summary>
    Private Function askwatermark() As Boolean
        frmWatermark = New FormWatermark
        frmWatermark.TextBoxText.Text = watermarktext
        frmWatermark.RadioButtonSolid.Checked = Not watermarkseethrough
        frmWatermark.ShowDialog()
        If frmWatermark.Tag <> "OK" Or frmWatermark.TextBoxText.Text.Trim() = "" Then Return False
        watermarktext = frmWatermark.TextBoxText.Text
        watermarkseethrough = frmWatermark.RadioButtonTransparent.Checked
        Return True
    End Function

    ''' <summary>
    ''' Writes watermarktext large across the page on show: see-through as the letters' outlines,
    ''' which leave the page readable beneath, or solid.
    ''' </summary>
    Private Sub watermarkpage()
        Dim w As Integer = img.Width, h As Integer = img.Height
        Dim path As New Drawing2D.GraphicsPath
        Dim grey As Color = Color.FromArgb(64, 64, 64)
        path.AddString(watermarktext, FontFamily.GenericSansSerif, FontStyle.Bold, 100, New Point(0, 0), StringFormat.GenericDefault)
        Dim bounds As RectangleF = path.GetBounds()
        Dim scale As Single = Math.Min(w * 0.8F / bounds.Width, h * 0.3F / bounds.Height)
        Dim fit As New Drawing2D.Matrix
        fit.Translate(w / 2, h / 2)
        fit.Scale(scale, scale)
        fit.Translate(-bounds.X - bounds.Width / 2, -bounds.Y - bounds.Height / 2)
        path.Transform(fit)
        watermarkbmp_transp = New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(watermarkbmp_transp)
            g.DrawPath(New Pen(grey, Math.Max(1, w \ 300)), path)
        End Using
        watermarkbmpsolid = New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(watermarkbmpsolid)
            g.FillPath(New SolidBrush(grey), path)
        End Using
        watermarkbmp = If(watermarkseethrough, watermarkbmp_transp, watermarkbmpsolid)
        drawonpage(Sub(g) g.DrawImage(watermarkbmp, 0, 0, w, h))
    End Sub

    Private Sub ButtonWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWatermark.Click, WatermarkToolStripMenuItem.Click
        If sender Is ButtonWatermark And (Control.ModifierKeys And Keys.Control) <> 0 Then MultipageWatermarks_Click(sender, e) : Exit Sub
        Try
            If askwatermark() Then watermarkpage()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Watermark", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MultipageWatermarks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultipageWatermarksToolStripMenuItem.Click
        Dim frompage, topage As Integer
        If askrange("Watermark", frompage, topage) AndAlso askwatermark() Then forpages(frompage, topage, AddressOf watermarkpage)
    End Sub

    Private Sub MultipageDeskew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultipageDeskewToolStripMenuItem.Click
        Dim frompage, topage As Integer
        If askrange("Deskew", frompage, topage) Then forpages(frompage, topage, AddressOf deskewpage)
    End Sub

    Private Sub MultipageBorderClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultipageBorderCleanToolStripMenuItem.Click
        Dim frompage, topage As Integer
        If askrange("Clean Borders", frompage, topage) Then forpages(frompage, topage, AddressOf cleanpage)
    End Sub

    ''' <summary>
    ''' True when the page on show holds no mark wider or higher than a speck of dust, 1/30 inch: a
    ''' white page, or one with a few specks, is blank; one with text on it is not. Dark pixels
    ''' that touch, side by side or corner to corner, make one mark.
    ''' </summary>
    Private Function blankpage() As Boolean
        Dim p As Integer = ListBox1.Items(currentpage)
        Dim stp As Integer
        Dim points As List(Of Point) = darkpoints(stp)
        Dim dark As New HashSet(Of Point)(points)
        Dim todo As New Stack(Of Point)
        For Each first As Point In points
            If Not dark.Remove(first) Then Continue For
            Dim mark As New Rectangle(first, New Size(0, 0))
            todo.Push(first)
            Do While todo.Count > 0
                Dim d As Point = todo.Pop()
                mark = Rectangle.Union(mark, New Rectangle(d, New Size(0, 0)))
                If mark.Width * 30 > props(p).resx Or mark.Height * 30 > props(p).resy Then Return False
                For dy As Integer = -stp To stp Step stp
                    For dx As Integer = -stp To stp Step stp
                        If dark.Remove(New Point(d.X + dx, d.Y + dy)) Then todo.Push(New Point(d.X + dx, d.Y + dy))
                    Next
                Next
            Loop
        Next
        Return True
    End Function

    ''' <summary>
    ''' Shows the first blank page after the one on show; with none, the page on show stays.
    ''' </summary>
    Private Sub MoveToNextBlankPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToNextBlankPageToolStripMenuItem.Click
        Dim shown As Integer = currentpage
        For i As Integer = shown + 1 To ListBox1.Items.Count - 1
            openpage(i, False)
            If blankpage() Then
                openpage(i, True)
                Exit Sub
            End If
        Next
        openpage(shown, True)
        MessageBox.Show("There is no blank page after page " & (shown + 1) & ".", "Find Blank Page", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItemA.Click, PrintAllPagesToolStripMenuItem.Click
        printpages(True)
    End Sub

    Private Sub PrintCurrentPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintCurrentPageToolStripMenuItem.Click
        printpages(False)
    End Sub

    ''' <summary>
    ''' Prints, after PrintDialog2, all pages or the range given in it, or the current page alone,
    ''' in display order and as edited.
    ''' </summary>
    Private Sub printpages(ByVal all As Boolean)
        Dim shown As Integer = currentpage
        If lastrect2 >= 0 Then checkredactionstatus() : Exit Sub
        With PrintDocument1.PrinterSettings
            .MinimumPage = 1
            .MaximumPage = ListBox1.Items.Count
            .FromPage = 1
            .ToPage = ListBox1.Items.Count
            .PrintRange = PrintRange.AllPages
        End With
        PrintDialog2.Document = PrintDocument1
        PrintDialog2.AllowSomePages = all
        If PrintDialog2.ShowDialog() <> DialogResult.OK Then Exit Sub
        printfrompage = currentpage
        printtopage = currentpage
        If all Then
            printfrompage = 0
            printtopage = ListBox1.Items.Count - 1
            If PrintDocument1.PrinterSettings.PrintRange = PrintRange.SomePages Then
                printfrompage = PrintDocument1.PrinterSettings.FromPage - 1
                printtopage = PrintDocument1.PrinterSettings.ToPage - 1
            End If
        End If
        If printfrompage < 0 Or printtopage > ListBox1.Items.Count - 1 Or printtopage < printfrompage Then
            MessageBox.Show("Incorrect page range.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        printcounter = printfrompage
        Try
            PrintDocument1.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        openpage(shown, True)
    End Sub

    ''' <summary>
    ''' Prints the page at display position printcounter, fitted to the printable area and keeping
    ''' its proportions, then moves on to the next until printtopage.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim p As Integer = ListBox1.Items(printcounter)
        openpage(printcounter, False)
        ' The page's size in hundredths of an inch, the printer's unit.
        Dim w As Double = img.Width / props(p).resx * 100
        Dim h As Double = img.Height / props(p).resy * 100
        Dim scale As Double = Math.Min(e.MarginBounds.Width / w, e.MarginBounds.Height / h)
        e.Graphics.DrawImage(img, CSng(e.MarginBounds.X), CSng(e.MarginBounds.Y), CSng(w * scale), CSng(h * scale))
        printcounter = printcounter + 1
        e.HasMorePages = printcounter <= printtopage
    End Sub

    ''' <summary>
    ''' Writes every page, in display order and as edited, to a PDF file, one PDF page each sized
    ''' from the page's pixels and resolution; the Encrypted filter asks a password that the PDF
    ''' then needs to open. Demo mode adds the DEMO page last.
    ''' </summary>
    Private Sub TIFF2PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TIFF2PDFToolStripMenuItem.Click
        Dim password As String = ""
        Dim shown As Integer = currentpage
        If lastrect2 >= 0 Then checkredactionstatus() : Exit Sub
        SaveFileDialog3.FileName = ""
        SaveFileDialog3.Title = "TIFF-to-PDF Conversion"
        If SaveFileDialog3.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveFileDialog3.FilterIndex = 2 Then
            password = InputBox("Please enter the PDF password.", "PDF Password")
            If password = "" Then Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim document As New PdfSharp.Pdf.PdfDocument
            For i As Integer = 0 To ListBox1.Items.Count - 1
                openpage(i, False)
                addpdfpage(document, img, props(ListBox1.Items(i)).resx, props(ListBox1.Items(i)).resy)
            Next
            If demoversion Then addpdfpage(document, Image.FromHbitmap(vimage_demo.hBitmap), 200, 200)
            If password <> "" Then
                document.SecuritySettings.UserPassword = password
                document.SecuritySettings.OwnerPassword = password
            End If
            document.Save(SaveFileDialog3.FileName)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "TIFF-to-PDF Conversion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        openpage(shown, True)
    End Sub

    Private Sub addpdfpage(ByVal document As PdfSharp.Pdf.PdfDocument, ByVal page As Bitmap, ByVal resx As Integer, ByVal resy As Integer)
        Dim png As New IO.MemoryStream
        page.Save(png, ImageFormat.Png)
        png.Position = 0
        Dim picture As PdfSharp.Drawing.XImage = PdfSharp.Drawing.XImage.FromStream(png)
        Dim pdfpage As PdfSharp.Pdf.PdfPage = document.AddPage()
        pdfpage.Width = PdfSharp.Drawing.XUnit.FromPoint(page.Width * 72.0 / resx)
        pdfpage.Height = PdfSharp.Drawing.XUnit.FromPoint(page.Height * 72.0 / resy)
        Using gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfpage)
            gfx.DrawImage(picture, 0, 0, pdfpage.Width.Point, pdfpage.Height.Point)
        End Using
    End Sub

    ''' <summary>
    ''' Writes every page of the TIFF files picked, in the order picked and each as it is in its
    ''' file, to one target file. Demo mode adds the DEMO page last.
    ''' </summary>
    Private Sub AppendFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppendFilesToolStripMenuItem.Click
        Dim totalpages As Integer
        Dim pagearray(0) As Integer
        Dim info As TiffDataEx
        Dim resx, resy, rez As Integer
        Dim written As Integer = 0
        Dim tempfile As String = tempfolder & "append.tif"
        OpenFileDialog2.FileName = ""
        OpenFileDialog2.Title = "Append Files"
        OpenFileDialog2.Filter = "TIFF Files (*.tif)|*.tif|All Files (*.*)|*.*"
        OpenFileDialog2.Multiselect = True
        If OpenFileDialog2.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Every file is checked before anything is written.
        For Each file As String In OpenFileDialog2.FileNames
            rcode = tiffgetpageinfo(file, totalpages, pagearray(0), 0)
            If rcode <> 0 Or totalpages < 1 Then
                MessageBox.Show(file & " is not a TIFF file.  Nothing was written.", "Append Files", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next
        SaveFileDialog2.FileName = ""
        SaveFileDialog2.Title = "Append Files To"
        SaveFileDialog2.Filter = "TIFF Files (*.tif)|*.tif"
        SaveFileDialog2.DefaultExt = "tif"
        If SaveFileDialog2.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            If IO.File.Exists(tempfile) Then IO.File.Delete(tempfile)
            For Each file As String In OpenFileDialog2.FileNames
                rcode = tiffgetpageinfo(file, totalpages, pagearray(0), 0)
                For k As Integer = 0 To totalpages - 1
                    rcode = tiffinfopagebyindexex(file, info, k)
                    tiffgetxyresolutionpagebyindex(file, resx, resy, rez, k)
                    If vimage2.buffwidth <> 0 Then freeimage(vimage2)
                    rcode = allocimage(vimage2, info.width, info.length, info.vbitcount)
                    If rcode = 0 Then rcode = loadtifpagebyindex(file, vimage2, k)
                    tiffsetxyresolution(resx, resy, 2)
                    If rcode = 0 Then rcode = savetifpage(tempfile, vimage2, info.comp, written)
                    If rcode <> 0 Then Throw New Exception("Error appending page " & (k + 1) & " of " & file & ".  " & rcode)
                    written = written + 1
                Next
            Next
            If demoversion Then
                tiffsetxyresolution(200, 200, 2)
                rcode = savetifpage(tempfile, vimage_demo, 4, written)
            End If
            IO.File.Copy(tempfile, SaveFileDialog2.FileName, True)
            IO.File.Delete(tempfile)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Append Files", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If vimage2.buffwidth <> 0 Then freeimage(vimage2)
    End Sub

End Class

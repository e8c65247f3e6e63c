' Sizes and draws the current page into the viewing panel, builds a strip of up to five page
' thumbnails, and moves between files in a pre-selected list. The menu items pick a size mode held
' in displaysize. get_metrics turns that mode into displayscale, and size_it_zoom applies the
' scale to img_w/img_h and rez_x/rez_y to put a scaled copy into PictureBox2 and lay out Panel1.
' Thumbnails are read through the TIFF calls into vimage2, cached in thumbs by page number, and
' placed into Page1 to Page5 starting at VScrollBar3.Value; showmarker then puts marker2 over the
' current page. zoom sets displaysize to "zoom" for one redraw so that get_metrics keeps the
' adjusted scale.
Option Explicit On
Imports System.Drawing.Imaging.PixelFormat
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Redraws the page: get_metrics sets displayscale, the on-screen size ww x hh is the pixel
    ''' size divided by the resolution times that scale, and PictureBox2 gets a new image of that
    ''' size. Borders and Panel1 height are then adjusted and FormWarning may be shown. Any
    ''' exception is swallowed once the cursor is reset.
    ''' </summary>
    Public Function size_it_zoom() As Boolean
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Try
            ' Nothing is redrawn while the form is minimized or while Panel2 is shown. Exit Try
            ' leaves before the cursor is changed, so no reset is needed on these paths.
            If WindowState = FormWindowState.Minimized Then Exit Try
            If img Is Nothing Then
                PictureBox2.Visible = False
                Exit Try
            End If
            If Panel2.Visible Then Exit Try 'is visible when RedactForm is displayed
            '
            get_metrics()
            ' Keeps the scale positive, because a zero or negative scale would give a zero or
            ' negative picture size below.
            If displayscale <= 0 Then displayscale = 1.0
            ' Example: img_w 2550 with rez_x 1 and displayscale 0.4 gives ww = 2550 / 1 * 0.4 =
            ' 1020.
            ww = img_w / rez_x * displayscale
            hh = img_h / rez_y * displayscale
            '
            'resize thumbnail settings for display
            If ww > hh Then
                thumb_w = 6 * 24
                thumb_h = thumb_w / ww * hh
                sq = thumb_w * (Panel1.Width / ww)
            Else
                thumb_w = 6 * 24 / hh * ww
                thumb_h = 6 * 24
                sq = 6 * 24 * (Panel1.Width / hh)
            End If
            ' Both branches give the same result: sq1 is sq and sq2 is sq stretched by the panel's
            ' height-to-width ratio. For example, sq 72 in a 660 x 880 panel gives sq2 = 96.
            If Panel1.Height > Panel1.Width Then
                sq1 = sq : sq2 = sq * Panel1.Height / Panel1.Width
            Else
                sq1 = sq : sq2 = sq * Panel1.Height / Panel1.Width
            End If
            ' When the panel-sized box covers the whole thumbnail, sq becomes 0. sq1 and sq2 are
            ' then clamped to one pixel less than the thumbnail sides.
            If sq1 >= thumb_w And sq2 >= thumb_h Then sq = 0
            '
            If sq1 > thumb_w Then sq1 = thumb_w - 1
            If sq2 > thumb_h Then sq2 = thumb_h - 1

            '--- create the thumbnail
            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor
            PictureBox2.SizeMode = PictureBoxSizeMode.Normal
            ' The image shown until now is released once the new one replaces it.
            Dim shownimage As Image = PictureBox2.Image
            ' Pages at a resolution of 1 or less that fit the panel width are shown at their pixel
            ' size. Everything else gets a copy scaled to ww x hh. GetThumbnailImage returns a new
            ' image in both cases, so disposing the previous image never touches img.
            If rez_x <= 1 And img.Width < Panel1.Width Then
                'Display original image
                PictureBox2.Width = img.Width
                PictureBox2.Height = img.Height
                PictureBox2.Image = img.GetThumbnailImage(img.Width, img.Height, Nothing, System.IntPtr.Zero)
            Else
                'Display thumbnail image
                PictureBox2.Width = ww - 2
                PictureBox2.Height = hh
                PictureBox2.Image = img.GetThumbnailImage(ww, hh, Nothing, System.IntPtr.Zero)
            End If
            If shownimage IsNot Nothing Then shownimage.Dispose()
            PictureBox2.Visible = True
            ' These hold the ratio of the displayed picture to the 144-pixel thumbnail box in each
            ' direction. For example, 1018 / 111.3 ≈ 9.1.
            rat = PictureBox2.Width / thumb_w
            rat2 = PictureBox2.Height / thumb_h
            xx2 = 0 : yy2 = 0
            PictureBox2.BorderStyle = BorderStyle.None
            PictureBox2.Top = -1
            Panel1.BorderStyle = BorderStyle.FixedSingle
            ' When the picture is wider than the panel, the panel draws the border. Otherwise the
            ' picture has its own border, and the panel height depends on the size mode.
            If PictureBox2.Width > Panel1.Width Then
                PictureBox2.BorderStyle = BorderStyle.None
                PictureBox2.Top = 2 : PictureBox2.Left = 2
                Panel1.BorderStyle = BorderStyle.FixedSingle
                Panel1.Height = Me.Height - Panel1.Top - 80 - 24 + 40
            Else
                PictureBox2.BorderStyle = BorderStyle.FixedSingle
                PictureBox2.Top = 2 : PictureBox2.Left = 2
                Panel1.BorderStyle = BorderStyle.None
                'reduce size to the height of the image
                If displaysize = "size_actual" Or displaysize = "size_width" Then
                    Panel1.Height = Me.Height - Panel1.Top - 80 - 24 + 40
                Else
                    Panel1.Height = Me.Height - Panel1.Top - 40 - 24 + 4
                End If
            End If
            ' The warning is hidden by default and is shown again only by the two size checks
            ' below.
            FormWarning.Visible = False
            ' In size_width mode, a gap other than 22 pixels between the panel and picture widths
            ' shows FormWarning. It is centred horizontally on the form, placed 200 pixels below
            ' the form's top, and kept above other windows.
            If displaysize = "size_width" Then
                If PictureBox2.Image IsNot Nothing Then
                    Dim gap As Int32
                    gap = Panel1.Width - PictureBox2.Width
                    If gap <> 22 Then
                        FormWarning.Left = Me.Left + (Me.Width - FormWarning.Width) / 2
                        FormWarning.Top = Me.Top + 200
                        FormWarning.Visible = True
                        FormWarning.TopMost = True
                    End If
                End If
            End If
            '
            If displaysize = "size_fit" Then 'smallest dimension
                If PictureBox2.Image IsNot Nothing Then
                    If img.Height > img.Width Then
                        Dim gap As Int32
                        gap = Panel1.Height - PictureBox2.Height
                        If gap <> 4 And gap <> 0 Then
                            FormWarning.Left = Me.Left + (Me.Width - FormWarning.Width) / 2
                            FormWarning.Top = Me.Top + 200
                            FormWarning.Visible = True
                            FormWarning.TopMost = True
                        End If
                    End If
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' On any failure the wait cursor is removed and the exception is discarded.
            Me.Cursor = Cursors.Default
        End Try
    End Function
    '
    Private Sub createthumbnails(ByVal startpage As Int32)
        ' Shows up to five thumbnails, starting at list position startpage - 1 of ListBox1; each
        ' list item is a page number. A page that is not yet in thumbs is read, shrunk and cached,
        ' and later calls reuse the cached image. Afterwards the scroll range, marker and "Pages a
        ' - b" label are updated.
        Try
            'startpage = 1st thumbnail to display
            'ListBox1 contains a list of all the pages of interest
            If nothumbnails Then Exit Sub
            ' With fewer than six entries, all of them fit in one view, so the view always starts
            ' at the first entry.
            If ListBox1.Items.Count < 6 Then startpage = 0
            clearthumbs()
            '
            If startpage > thumbs.GetUpperBound(0) - 1 Then
                MessageBox.Show("Thumbnails limit exceeded.")
                Exit Sub
            End If

            '
            If ListBox1.Items.Count < 1 Then Exit Sub
            GroupBoxThumbnails.Visible = True
            Dim img2 As Bitmap = Nothing
            Me.Cursor = Cursors.WaitCursor
            If ListBox1.Items.Count < 6 Then
                VScrollBar3.Visible = False
            Else
                VScrollBar3.Visible = True
            End If
            'vScrollBar Value determines which thumbnail is displayed on the first page
            Try
                ' startpage is 1-based: startpage 0 or 1 gives Value 0, and startpage 7 gives
                ' Value 6. A value outside the scroll bar's range throws, and the empty Catch then
                ' keeps the previous Value.
                If startpage >= 1 Then VScrollBar3.Value = startpage - 1
                If startpage < 1 Then VScrollBar3.Value = 0
                If VScrollBar3.Value < 0 Then VScrollBar3.Value = 0
            Catch ex As Exception
            End Try
            'create the thumbnails
            'anything upto 5 thmbnails are allowed, starting from the VScrollBar3.Value
            Dim ii As Int32, pagenum As Int32, dpiH As Int32, dpiV As Int32, rez As Int32
            Dim w1 As Int32, h1 As Int32, btcnt As Int32, ratio As Single
            Dim pageinfo As TiffDataEx
            Dim lastpage As Int32
            ' Slot ii shows list entry VScrollBar3.Value + ii, and the loop stops early at the end
            ' of the list.
            For ii = 0 To 4
                'check if the image being retrieved is the last one in the list
                If VScrollBar3.Value + ii > ListBox1.Items.Count - 1 Then Exit For
                pagenum = ListBox1.Items(VScrollBar3.Value + ii)
                ' A page is read only on a cache miss. The bitmap and vimage2 buffer left from the
                ' previous iteration are freed first.
                If thumbs(pagenum) Is Nothing Then
                    If img2 IsNot Nothing Then img2.Dispose()
                    If vimage2.buffwidth Then freeimage(vimage2)
                    ' An edited or inserted page is read from its temp file, as openpage does.
                    Dim pagefile As String = sourcefile, pageindex As Integer = pagenum
                    ' A temp page file holds one page, which is why its index is 0.
                    If IO.File.Exists(tempfolder & "page" & pagenum & ".tif") Then pagefile = tempfolder & "page" & pagenum & ".tif" : pageindex = 0
                    'get info about the page
                    rcode = tiffinfopagebyindexex(pagefile, pageinfo, pageindex)
                    w1 = pageinfo.width : h1 = pageinfo.length : btcnt = pageinfo.vbitcount
                    'get the dpi for the selected page
                    tiffgetxyresolutionpagebyindex(pagefile, dpiH, dpiV, rez, pageindex)
                    rcode = allocimage(vimage2, w1, h1, btcnt)
                    rcode = loadtifpagebyindex(pagefile, vimage2, pageindex)
                    ' FromHbitmap makes a GDI+ copy of the bitmap, so vimage2 can be freed further
                    ' down while img2 stays usable.
                    img2 = Bitmap.FromHbitmap(vimage2.hBitmap)
                    ' Pages wider than 480 pixels are first redrawn smaller by a whole-number
                    ' factor. For example, 2550 / 480 = 5.31 rounds to 5, giving a
                    ' 510 pixel wide copy.
                    If w1 > 480 Then
                        Dim factor As Int32
                        Dim gdest As Graphics
                        Dim bdest As Bitmap
                        Dim sourcerect, destrect As Rectangle
                        'get scale factor (applies to both width and length)
                        factor = w1 / 480
                        'resample image to smaller scale
                        bdest = New Bitmap(img2.Width / factor, img2.Height / factor, Format24bppRgb)
                        'create surface from bitmap for high quality imaging
                        gdest = Graphics.FromImage(bdest)
                        gdest.Clear(Color.White)
                        'create source and destination rectangles
                        sourcerect = New Rectangle(0, 0, img2.Width, img2.Height)
                        destrect = New Rectangle(0, 0, bdest.Width, bdest.Height)
                        'create bitmap from coordinates
                        gdest.DrawImage(img2, destrect, sourcerect, GraphicsUnit.Pixel)
                        ' Clone gives an independent bitmap, so the drawing surface, the full-size
                        ' source and bdest can all be released.
                        gdest.Dispose() : img2.Dispose()
                        img2 = bdest.Clone : bdest.Dispose()
                    End If
                    'get the dpi for the selected page
                    dpiH = dpiH / 100 : dpiV = dpiV / 100
                    '
                    Application.DoEvents()
                    If vimage2.buffwidth Then freeimage(vimage2)
                    ' The page height over its width in physical units. For example, 2550 x 3300
                    ' pixels at equal resolutions gives 3300 / 2550 ≈ 1.29.
                    ratio = (img2.Height / dpiV) / (img2.Width / dpiH) 'ratio is always the same
                    ' With ratio 1.29, w1 = 120 and h1 ≈ 93. The calls below pass h1 as the width,
                    ' so this tall page ends up 93 wide and 120 tall.
                    If ratio > 1 Then
                        w1 = 120
                        h1 = 120 / ratio
                    ElseIf ratio < 1 Then
                        h1 = 120
                        w1 = 120 * ratio
                    Else
                        h1 = 120
                        w1 = 120
                    End If
                End If
                ' Each slot takes the cached image if there is one; otherwise it makes a thumbnail
                ' and stores it in thumbs for later calls. The label shows the 1-based list
                ' position.
                Select Case ii
                    Case 0
                        ' On a cache hit, img2 was not loaded in this iteration.
                        If thumbs(pagenum) IsNot Nothing Then
                            Page1.Image = thumbs(pagenum)
                        Else
                            Page1.Image = img2.GetThumbnailImage(h1, w1, Nothing, System.IntPtr.Zero)
                            thumbs(pagenum) = Page1.Image
                        End If
                        Page1.Enabled = True : Page1.BorderStyle = BorderStyle.FixedSingle
                        LabelPage1.Text = VScrollBar3.Value + 1 + ii
                        LabelPage1.Visible = True
                    Case 1
                        If thumbs(pagenum) IsNot Nothing Then
                            Page2.Image = thumbs(pagenum)
                        Else
                            Page2.Image = img2.GetThumbnailImage(h1, w1, Nothing, System.IntPtr.Zero)
                            thumbs(pagenum) = Page2.Image
                        End If
                        Page2.Enabled = True : Page2.BorderStyle = BorderStyle.FixedSingle
                        LabelPage2.Text = VScrollBar3.Value + 1 + ii
                        LabelPage2.Visible = True
                    Case 2
                        If thumbs(pagenum) IsNot Nothing Then
                            Page3.Image = thumbs(pagenum)
                        Else
                            Page3.Image = img2.GetThumbnailImage(h1, w1, Nothing, System.IntPtr.Zero)
                            thumbs(pagenum) = Page3.Image
                        End If
                        Page3.Enabled = True : Page3.BorderStyle = BorderStyle.FixedSingle
                        LabelPage3.Text = VScrollBar3.Value + 1 + ii
                        LabelPage3.Visible = True
                    Case 3
                        If thumbs(pagenum) IsNot Nothing Then
                            Page4.Image = thumbs(pagenum)
                        Else
                            Page4.Image = img2.GetThumbnailImage(h1, w1, Nothing, System.IntPtr.Zero)
                            thumbs(pagenum) = Page4.Image
                        End If
                        Page4.Enabled = True : Page4.BorderStyle = BorderStyle.FixedSingle
                        LabelPage4.Text = VScrollBar3.Value + 1 + ii
                        LabelPage4.Visible = True
                    Case 4
                        If thumbs(pagenum) IsNot Nothing Then
                            Page5.Image = thumbs(pagenum)
                        Else
                            Page5.Image = img2.GetThumbnailImage(h1, w1, Nothing, System.IntPtr.Zero)
                            thumbs(pagenum) = Page5.Image
                        End If
                        Page5.Enabled = True : Page5.BorderStyle = BorderStyle.FixedSingle
                        LabelPage5.Text = VScrollBar3.Value + 1 + ii
                        LabelPage5.Visible = True
                End Select
                Application.DoEvents()
            Next
            ' Releases the last working bitmap. The cached thumbnails are separate images, so they
            ' stay valid.
            If img2 IsNot Nothing Then img2.Dispose()
            ' With LargeChange 5, the user can scroll only as far as Maximum - 4. With 12 entries
            ' that is Value 8, which shows entries 9 to 12.
            VScrollBar3.Maximum = ListBox1.Items.Count
            VScrollBar3.SmallChange = 1
            VScrollBar3.LargeChange = 5
            result = showmarker()
            ' For example, Value 10 with 12 entries gives "Pages 11 - 12".
            If VScrollBar3.Value + 5 > ListBox1.Items.Count Then
                lastpage = ListBox1.Items.Count
            Else
                lastpage = VScrollBar3.Value + 5
            End If
            Label3.Text = "Pages " & VScrollBar3.Value + 1 & " - " & lastpage
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any failure gives a beep and restores the cursor; the slots keep whatever was drawn
            ' before the failure.
            Beep()
            Me.Cursor = Cursors.Default
            'this occurs when the user is trying to display 
            'thumbnails but the page # is greater than the listbox count 
            '(particularly when this is done at intakes where 1 to 2 scans are taken for each file)
        End Try
    End Sub
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Toggles the thumbnail strip. When it is hidden, the strip is built starting at currentpage,
    ''' the marker is placed, and thumbsenabled is set. When it is visible, the strip is hidden and
    ''' cleared. The function always returns True.
    ''' </summary>
    Public Function showthumbnails() As Boolean
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        'displays the current page and 4 preceeding or 4 following pages
        'based on the light green square overlaying the current page
        Try
            If GroupBoxThumbnails.Visible = False Then
                ' Because startpage is 1-based, currentpage 7 gives Value 6. showmarker then sees
                ' an offset of 1 and marks the second slot.
                createthumbnails(currentpage)
                marker2.Visible = False
                result = showmarker()
                thumbsenabled = True
            Else
                GroupBoxThumbnails.Visible = False
                clearthumbs()
                thumbsenabled = False
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' The offset currentpage - VScrollBar3.Value, from 0 to 4, picks the slot, and marker2 sits 2
    ''' pixels above that slot's top. Any other offset hides the marker. The return value is False
    ''' only for offset 0.
    ''' </summary>
    Public Function showmarker() As Boolean
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        'gives the green square overlaying the thumbnail based on which page of the image is displayed
        Try
            If currentpage - VScrollBar3.Value = 0 Then
                marker2.Top = Page1.Top - 2
                marker2.Visible = True
                Return False
            End If
            If currentpage - VScrollBar3.Value = 1 Then
                marker2.Top = Page2.Top - 2
                marker2.Visible = True
                Return True
            End If
            If currentpage - VScrollBar3.Value = 2 Then
                marker2.Top = Page3.Top - 2
                marker2.Visible = True
                Return True
            End If
            If currentpage - VScrollBar3.Value = 3 Then
                marker2.Top = Page4.Top - 2
                marker2.Visible = True
                Return True
            End If
            If currentpage - VScrollBar3.Value = 4 Then
                marker2.Top = Page5.Top - 2
                marker2.Visible = True
                Return True
            End If
            marker2.Visible = False
            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function
    ''' <summary>
    ''' One handler serves all five boxes, and the clicked box's Tag is read through late binding.
    ''' With Value 6 and a Tag of 3, page index 6 + 3 - 1 = 8 is opened.
    ''' </summary>
    Private Sub Page1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Page1.Click, Page2.Click, Page3.Click, Page4.Click, Page5.Click
        Application.DoEvents()
        Dim n As Int32 = sender.Tag
        'VScrollbar value = starting image for display
        openpage(VScrollBar3.Value + n - 1, True)
    End Sub
    ''' <summary>
    ''' Maps the checked menu item to displaysize and the status label, then sets displayscale.
    ''' size_width fits the panel width less 20 pixels, size_fit takes the smaller of the height and
    ''' width ratios so the whole page fits, and actual size uses 1.
    ''' </summary>
    Private Sub get_metrics()
        Try
            If displaysize = "zoom" Then Exit Sub 'happens on the rotate button press
            'only get new info from the menu/toolbar buttons if not changing pages
            If SizetoFitToolStripMenuItem.Checked Then
                ToolStripStatusLabelSize.Text = "Size-to-Fit"
                displaysize = "size_fit"
                ToolStripStatusLabelSize.Image = ToolStripButtonFit.Image
            ElseIf SizetoWidthToolStripMenuItem.Checked Then
                ToolStripStatusLabelSize.Text = "Size-to-Width"
                displaysize = "size_width"
                ToolStripStatusLabelSize.Image = ToolStripButtonWidth.Image
            ElseIf ActualSizeToolStripMenuItem.Checked Then
                ToolStripStatusLabelSize.Text = "Actual Size"
                displaysize = "size_actual"
                ToolStripStatusLabelSize.Image = ToolStripButtonActual.Image
            Else
                'just in case
                displaysize = "size_fit"
                ToolStripStatusLabelSize.Text = "Size-to-Fit"
                ToolStripStatusLabelSize.Image = ToolStripButtonFit.Image
            End If
            'make sure the original picturebox size has been recorded
            If displaysize = "size_width" Then
                ' This local ww hides the form's ww and is measured before scaling. For example,
                ' 2550 / 1 with a 1000 wide panel gives xrat = 980 / 2550 ≈ 0.384.
                Dim ww As Single, xrat As Single
                ww = img_w / rez_x
                xrat = (Panel1.Width - 20) / ww
                displayscale = xrat
                Exit Sub
            End If
            If displaysize = "size_fit" Then 'smallest dimension
                Dim ww As Single, hh As Single, xrat As Single, yrat As Single
                ww = img_w / rez_x
                hh = img_h / rez_y
                yrat = Panel1.Height / hh
                xrat = Panel1.Width / ww
                ' For example, a 1000 x 800 panel and a 2550 x 3300 page give yrat ≈ 0.242 and
                ' xrat ≈ 0.392, so the scale is 0.242.
                If yrat < xrat Then
                    displayscale = yrat
                Else
                    displayscale = xrat
                End If
                Exit Sub
            End If
            displayscale = 1.0
        Catch ex As Exception
        End Try
    End Sub
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Moves np places in ListNextPrior, opens that file with openfile2, and enables or disables
    ''' the Next and Prior items at the ends of the list. recentfile_off is 1 only while the file is
    ''' being opened.
    ''' </summary>
    Private Function NextPrior(ByVal np As Int32) As Boolean
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Try
            'np = 0 (1st page) signifies that the selected page is the 1st page of the previously selected TIFF
            ' if np=0 then image list has been loaded
            If ListNextPrior.Items.Count < 2 Then
                Dim msg As String
                msg = "For the Next/Prior options you must first pre-select all the files of interest.  A range of files can be multi-selected "
                msg = msg & "by clicking on the first and last files while holding down the SHIFT key.  Multiple non-contiguous files "
                msg = msg & "can be selected by clicking on the individual files while holding down the CTRL key."
                MessageBox.Show(msg, "Open Next/Prior", MessageBoxButtons.OK, MessageBoxIcon.Information)
                np = 0
                openfile()
            End If
            recentfile_off = 1
            ' For example, currentnextprior 3 with np -1 opens list item 2.
            currentnextprior = currentnextprior + np 'currentprior is the 1st page of the previous multiTIFF
            sourcefile = ListNextPrior.Items(currentnextprior)
            ' The index has already moved, so pressing again skips past the missing file.
            If File.Exists(sourcefile) = False Then
                Dim msg As String
                If np = -1 Then
                    msg = sourcefile & " file does not exist. Please try prior file."
                Else
                    msg = sourcefile & " file does not exist. Please try next file."
                End If
                MessageBox.Show(msg, "Open File", MessageBoxButtons.OK, MessageBoxIcon.Information)
                recentfile_off = 0
                Exit Try
            End If
            result = openfile2()
            If ListNextPrior.Items.Count > 1 Then
                'disable the next/prior page items if at beginning/end
                If currentnextprior = ListNextPrior.Items.Count - 1 Then
                    NextPageToolStripMenuItem.Enabled = False : PriorPageToolStripMenuItem.Enabled = True
                ElseIf currentnextprior = 0 Then
                    PriorPageToolStripMenuItem.Enabled = False : NextPageToolStripMenuItem.Enabled = True
                Else
                    PriorPageToolStripMenuItem.Enabled = True : NextPageToolStripMenuItem.Enabled = True
                End If
            End If
            recentfile_off = 0
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Checking exactly one size item makes get_metrics choose size_fit, and the page is then
    ''' redrawn. size2actual and size2width below follow the same pattern for their modes.
    ''' </summary>
    Public Sub size2fit()
        Try
            ActualSizeToolStripMenuItem.Checked = False
            SizetoFitToolStripMenuItem.Checked = True
            SizetoWidthToolStripMenuItem.Checked = False
            displaysize = "size_fit"
            result = size_it_zoom()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub size2actual()
        Try
            ActualSizeToolStripMenuItem.Checked = True
            SizetoFitToolStripMenuItem.Checked = False
            SizetoWidthToolStripMenuItem.Checked = False
            displaysize = "size_actual"
            result = size_it_zoom()

        Catch ex As Exception
        End Try
    End Sub
    Public Sub size2width()
        Try
            ActualSizeToolStripMenuItem.Checked = False
            SizetoFitToolStripMenuItem.Checked = False
            SizetoWidthToolStripMenuItem.Checked = True
            displaysize = "size_width"
            result = size_it_zoom()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' meth 0 shrinks the scale by 4/5 and meth 1 grows it by 5/4; any other value only redraws.
    ''' For example, 0.5 becomes 0.4 or 0.625. Setting "zoom" makes get_metrics return early, so the
    ''' adjusted scale is what gets drawn.
    ''' </summary>
    Public Sub zoom(ByVal meth As Int32)
        Try
            Dim ds As String = displaysize
            displaysize = "zoom" 'zoom has precedence over those below
            If meth = 0 Then
                displayscale = displayscale * 4 / 5
            ElseIf meth = 1 Then
                displayscale = displayscale * 5 / 4
            End If
            result = size_it_zoom()
            ' Once the mode is restored, the next redraw recomputes the scale from the menu mode
            ' and the zoom is dropped.
            displaysize = ds 'change back (allow zoom to occur only once)
            ToolStripStatusLabelSize.Text = "zoom"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only detaches the images from the five boxes. The cached images in thumbs are left as they
    ''' are.
    ''' </summary>
    Private Sub clearthumbs()
        Try
            Page1.Image = Nothing : Page2.Image = Nothing : Page3.Image = Nothing : Page4.Image = Nothing : Page5.Image = Nothing
            Page1.Enabled = False : Page2.Enabled = False : Page3.Enabled = False : Page4.Enabled = False : Page5.Enabled = False
            Page1.BorderStyle = BorderStyle.None : Page2.BorderStyle = BorderStyle.None : Page3.BorderStyle = BorderStyle.None : Page4.BorderStyle = BorderStyle.None : Page5.BorderStyle = BorderStyle.None
            LabelPage1.Visible = False : LabelPage2.Visible = False : LabelPage3.Visible = False : LabelPage4.Visible = False : LabelPage5.Visible = False
            marker2.Visible = False
            Label3.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub VScrollBar3_Scroll_1(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar3.Scroll
        Try
            ' Rebuilds only when scrolling ends. One is added because createthumbnails takes a
            ' 1-based start and subtracts one from it.
            If e.Type = ScrollEventType.EndScroll Then createthumbnails(sender.Value + 1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonCloseThumbs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseThumbs.Click
        ' The strip is visible while its close button can be clicked, so this toggle hides it.
        showthumbnails()
    End Sub
    '
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        resizewindow(1)
    End Sub
    ''' <summary>
    ''' Records the new form size, fixes Panel1 at x 315 reaching to 16 pixels from the right edge,
    ''' and sets its height from the size mode. The thumbnail group and scroll bar heights follow
    ''' the form height. Without an image, PictureBox2 fills the panel less 6 pixels; otherwise the
    ''' page is redrawn.
    ''' </summary>
    Public Sub resizewindow(ByVal meth As Int32)
        Try
            'set dimensions as number of screens has changed
            Me.lastwindowsize.Width = Me.Width : Me.lastwindowsize.Height = Me.Height
            Panel1.Left = 315  'pictureboxes draw from the top left corner of the panel
            Panel1.Width = Me.Width - Panel1.Left - 16
            If displaysize = "size_fit" Then
                Panel1.Height = Me.Height - Panel1.Top - 40 - 24
            Else
                Panel1.Height = Me.Height - Panel1.Top - 80 - 24 + 40 'looks cleaner for all imgs
            End If
            Panel2.Height = Me.Height - 80 - 24
            Panel2.Width = Me.Width - bordersize
            GroupBoxThumbnails.Height = Me.Height - header - statbar - 36 - 30 + 4
            Panel3.Height = GroupBoxThumbnails.Height + 2
            VScrollBar3.Height = GroupBoxThumbnails.Height - Page1.Top - 2
            Application.DoEvents()
            If img Is Nothing Then
                PictureBox2.Width = Panel1.Width - 6 : PictureBox2.Height = Panel1.Height - 6
            Else
                size_it_zoom()
            End If
        Catch ex As Exception
        End Try
    End Sub
    '
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        ' A right-click opens the context menu at the click point only when lastrect2 is -1;
        ' otherwise it beeps. A left press with the cross cursor starts a new rectangle. Any other
        ' press refreshes the picture when lastrect2 is negative and calls checkredactionstatus
        ' otherwise.
        Dim pt As Point 'used by the context menu display
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lastrect2 = -1 Then
                pt = New Point(e.X, e.Y)
                Me.ContextMenuStrip1.Show(Me.PictureBox2, pt)
            Else
                Beep()
            End If
            Exit Sub
        End If
        If PictureBox2.Cursor = Cursors.Cross Then
            ' The start point is kept in screen coordinates. The end point equals the start point
            ' and the rectangle is empty, so a later drag grows it from this point.
            startpoint = Me.PictureBox2.PointToScreen(New Point(e.X, e.Y))
            endpoint = startpoint
            rect.Size = New Size(0, 0)
            Exit Sub
        End If
        If lastrect2 < 0 Then
            PictureBox2.Refresh() : Exit Sub
        End If
        'clears the redaction box from the screen
        checkredactionstatus()
    End Sub
End Class

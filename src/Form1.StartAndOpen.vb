' Handles the main window's startup, its shutdown cleanup, and the loading of one page of a
' multi-page TIFF into the viewer. Form1_Load reads saved settings from the current user's
' registry, lays out the panels and the five thumbnail slots, and prepares the temp folder. It
' also keeps an existing command-line file in startfile, which Form1_Activate opens through
' openfile2 on the next activation. openpage loads a page from its edited copy page<n>.tif in the
' temp folder if one exists, or else from sourcefile; it records the page's properties in props,
' then, when asked to show the page, updates the zoom, thumbnail marker and navigation controls,
' and calls showinformation. closeapplication writes the settings back to the registry and deletes
' temp files, and these methods share form-level fields such as sourcefile, tempfolder, props,
' vimage, img, currentpage and lastrect2.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires each time the window regains focus, so startfile is cleared before openfile2
    ''' runs; a command-line file is opened only once. Any exception from the open is swallowed.
    ''' </summary>
    Private Sub Form1_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Lets pending paint and layout messages finish so the window is drawn before a
            ' possibly long file open starts.
            Application.DoEvents()
            mainformactive = True

            If startfile <> "" Then
                sourcefile = startfile
                startfile = ""
                openfile2()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Everything runs inside one outer Try, so a registry failure skips the temp-file deletion
    ''' too, and no error is ever reported.
    ''' </summary>
    Sub closeapplication()

        Dim openkey As Microsoft.Win32.RegistryKey
        Dim filetodelete As String
        Try
            ' The key is opened or created, then closed and opened again by path, so that the
            ' writes below always use a key opened for writing in the same way.
            openkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\TIFF FixIT", True)
            If openkey Is Nothing Then
                openkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Daldanor Inc\TIFF FixIT")
            End If
            openkey.Close()
            Application.DoEvents()
            openkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\TIFF FixIT", True)
            ' SizeMode, Watermark, Annotation, AnnotationPosition and AnnotationSize are the
            ' values Form1_Load reads back on the next start.
            openkey.SetValue("SizeMode", displaysize)
            openkey.SetValue("ApplicationPath", Application.StartupPath)
            openkey.SetValue("Watermark", watermarktext)
            openkey.SetValue("Annotation", annotationtext)
            openkey.SetValue("AnnotationPosition", lastannotationposistion)
            openkey.SetValue("AnnotationSize", lastannotationsize)
            openkey.Close()
            Try
                ' This loop has its own Try, so a missing temp folder (GetFiles throws) still lets
                ' the .tif pass below run. Each delete has its own Try as well, so one locked file
                ' does not stop the rest.
                For Each filetodelete In System.IO.Directory.GetFiles(tempfolder, "*.txt")
                    Try
                        System.IO.File.Delete(filetodelete)
                    Catch ex As Exception
                        'ignore errors
                    End Try
                Next
            Catch ex4 As Exception

            End Try
            ' Only .tif files are removed here. Form1_Load ends the program at start if any file
            ' of another type is still in the folder, so a .txt file left when the .txt pass above
            ' fails would block the next start.
            If System.IO.Directory.Exists(tempfolder) Then

                For Each filetodelete In System.IO.Directory.GetFiles(tempfolder)
                    Try
                        ' GetExtension returns the extension with its dot, and the comparison is
                        ' exact and case-sensitive, so ".TIF" or ".tiff" files are not deleted.
                        If System.IO.Path.GetExtension(filetodelete) = ".tif" Then
                            System.IO.File.Delete(filetodelete)
                        End If
                    Catch ex As Exception
                        'ignore errors
                    End Try

                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs in two Try blocks. The first reads registry settings and tolerates failure. The second
    ''' does the layout, license and temp-folder setup and ends the program on any error.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim openkey As Microsoft.Win32.RegistryKey
        Dim waterkey As Microsoft.Win32.RegistryKey
        Dim servicekey As Microsoft.Win32.RegistryKey
        Dim appscreenheight As Integer
        Dim appscreenwidth As Integer
        Dim arg As String
        Dim s1 As String
        Try
            appname = "TIFF FixIT "
            Me.Text = appname & Application.ProductVersion.Substring(0, 4)
            frmMain = Me
            Array.Clear(thumbs, 0, thumbs.Length)
            'get license code
            openkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\TIFF FixIT", True)
            If openkey IsNot Nothing Then
                ' With the default "", a missing value leaves licensecode empty, and the license
                ' check further down is then skipped.
                licensecode = openkey.GetValue("Lic", "")
                openkey.Close()

            End If
            ' If the settings key is missing, it is created under SOFTWARE, all three handles are
            ' closed, and the key is reopened by path. Otherwise only the SOFTWARE handle needs
            ' closing. In both cases openkey is the open settings key afterwards.
            waterkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
            openkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\TIFF FixIT", True)
            If openkey Is Nothing Then
                servicekey = waterkey.CreateSubKey("Daldanor Inc")
                openkey = servicekey.CreateSubKey("TIFF FixIT")
                waterkey.Close()
                servicekey.Close()
                openkey.Close()
                Application.DoEvents()
                openkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\TIFF FixIT", True)
            Else
                waterkey.Close()
            End If
            ' A new key has no SizeMode, so GetValue returns Nothing. That matches neither string
            ' and falls to the Actual Size branch, which is also the choice for any unknown text.
            displaysize = openkey.GetValue("SizeMode")
            If displaysize = "size_width" Then
                SizetoWidthToolStripMenuItem.Checked = True
                ToolStripStatusLabelSize.Text = "Size-to-Width"
                ToolStripStatusLabelSize.Image = ToolStripButtonWidth.Image
            ElseIf displaysize = "size_fit" Then
                SizetoFitToolStripMenuItem.Checked = True
                ToolStripStatusLabelSize.Text = "Size-to-Fit"
                ToolStripStatusLabelSize.Image = ToolStripButtonFit.Image
            Else
                ActualSizeToolStripMenuItem.Checked = True
                ToolStripStatusLabelSize.Text = "Actual Size"
                ToolStripStatusLabelSize.Image = ToolStripButtonActual.Image
            End If
            ' Missing values default to empty watermark and annotation text, position 0 and size
            ' 1.
            watermarktext = openkey.GetValue("Watermark", "")
            annotationtext = openkey.GetValue("Annotation", "")
            lastannotationposistion = openkey.GetValue("AnnotationPosition", 0)
            lastannotationsize = openkey.GetValue("AnnotationSize", 1)
            openkey.Close()
        Catch ex3 As Exception
            ' A stored value that cannot be read leaves it and the settings after it at their
            ' defaults, and the start goes on.
        End Try
        Try
            'get screen resolution
            screenwidth = Screen.PrimaryScreen.Bounds.Width
            screenheight = Screen.PrimaryScreen.Bounds.Height
            appscreenwidth = Screen.PrimaryScreen.WorkingArea.Width
            appscreenheight = Screen.PrimaryScreen.WorkingArea.Height
            ' header is the height the working area loses to docked bars. For example, a
            ' 1080-pixel screen with a 1040-pixel working area gives 40. sizethumbnailwindow uses
            ' it.
            header = screenheight - appscreenheight
            ' The window aims for 1000 wide and the screen height minus 60 tall, each clipped to
            ' the working area. On a 1366x768 screen with a 728-pixel working area, the height is
            ' 708 and stays, and the width is 1000.
            Dim appwidth As Integer = 1000
            Dim appheight As Integer = screenheight - 60
            If appwidth > appscreenwidth Then
                appwidth = appscreenwidth
            End If
            If appheight > appscreenheight Then
                appheight = appscreenheight
            End If
            ' bordersize is the frame width outside the client area. It is taken before the resize
            ' and reused below for the form and Panel2 widths.
            bordersize = Me.Width - ClientSize.Width
            Me.Width = appwidth - bordersize
            Me.Height = appheight
            ' Must come after header and Me.Height are set, because the thumbnail column's height
            ' is derived from both.
            sizethumbnailwindow()

            Panel2.Left = 0
            Panel2.Top = 48
            Panel2.Height = Me.Height - 104
            Panel2.Width = Me.Width - bordersize
            Panel2.Visible = False
            Panel1.BackColor = Color.FromArgb(255, 103, 103, 103)
            Panel2.BackColor = Color.FromArgb(255, 103, 103, 103)
            GroupBoxThumbnails.BackColor = Color.FromArgb(255, 103, 103, 103)
            Label3.ForeColor = Color.White
            Label3.Top = 14
            Label3.Left = 36
            Panel1.Left = 315
            Panel1.Top = 54
            ' Panel1, the page view, starts at x 315 to the right of the thumbnail column and
            ' fills the remaining width less 16. Its height is based on appheight, not on
            ' Me.Height.
            Panel1.Width = Me.Width - Panel1.Left - 16
            Panel1.Height = appheight - Panel1.Top - 6
            GroupBoxThumbnails.Width = 153
            GroupBoxThumbnails.Top = 54
            Panel3.Width = GroupBoxThumbnails.Width + 4
            Panel3.Height = Me.Height
            Panel3.Top = GroupBoxThumbnails.Top
            Panel3.Left = 2
            Panel3.SendToBack()
            GroupBoxThumbnails.Left = 4
            PictureBox2.Left = 2
            PictureBox2.Top = 2
            PictureBox2.Width = Me.Width - PictureBox2.Left - 150
            PictureBox2.Height = Me.Height - PictureBox2.Top - 100
            ' Negative Top values put TextUtility, and later ListBox1, above the visible client
            ' area while keeping them usable in code.
            TextUtility.Top = -30
            SaveFileDialog3.Filter = "PDF Files (Standard) (*.pdf)|*.pdf|PDF Files (Encrypted) (*.pdf)|*.pdf"
            ' FilterIndex is 1-based, so 1 selects the "Standard" PDF entry of the two-entry
            ' filter.
            SaveFileDialog3.FilterIndex = 1 ' standard pdf
            SaveFileDialog3.AddExtension = True
            ' Demo mode is the starting state, and only checklicense can clear it. With no stored
            ' code it stays True, which shows the notice and builds the demo page.
            demoversion = True
            If licensecode <> "" Then
                checklicense()
            End If
            If demoversion = False Then
                RegisterToolStripMenuItem.Enabled = False
            Else
                Dim s As String = "This is a time-limited DEMO version.  You may use the demo version for 30 days. "
                s = s & vbCrLf & vbCrLf & "Please note that the demo version appends a DEMO page at the end of each output file."
                MessageBox.Show(s, "DEMO Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
                createdemopage()
            End If
            ' tempfolder ends with a backslash, so file paths are built by plain concatenation, as
            ' in tempfolder & "page" & p & ".tif" in openpage.
            tempfolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\TIFFfixit\"
            If Not System.IO.Directory.Exists(tempfolder) Then
                System.IO.Directory.CreateDirectory(tempfolder)
            End If
            ' Page copies left by an earlier run are removed before any file is opened, so
            ' openpage cannot pick up a stale page<n>.tif.
            For Each filetodelete In System.IO.Directory.GetFiles(tempfolder)
                Try
                    If System.IO.Path.GetExtension(filetodelete) = ".tif" Then
                        System.IO.File.Delete(filetodelete)
                    End If
                Catch ex2 As Exception
                    'ignore errors
                End Try

            Next
            Dim listing As String() = System.IO.Directory.GetFiles(tempfolder)
            ' GetUpperBound(0) is -1 only for an empty array, so any file still in the folder,
            ' such as a leftover .txt, stops the program here with End.
            If listing.GetUpperBound(0) <> -1 Then
                s1 = tempfolder & " contains files that need to be deleted before you can use this application."
                MessageBox.Show(s1, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
            Me.Top = 8
            Me.Left = 8
            ' ListBox1 is kept out of view and used as the page order. Item i holds the stored
            ' page index shown at position i, which openpage and showinformation read.
            ListBox1.Top = -200
            LabelInfo.Visible = False
            ButtonRestore.Enabled = False
            FileToolStripMenuItem_Click(Me, EventArgs.Empty)
            s1 = "Please ensure that effected"
            s1 = s1 & vbCrLf & "files are safely backed up!"
            Label1.Text = s1
            arg = ""
            ' Element 0 of GetCommandLineArgs is the program path, so an upper bound above 0 means
            ' at least one argument; only the first one is used.
            If Environment.GetCommandLineArgs.GetUpperBound(0) > 0 Then
                Dim args() As String = Environment.GetCommandLineArgs
                arg = args(1)
            End If
            ' File.Exists is False for an empty or nonexistent path, so startfile stays unset. An
            ' existing file is opened later by Form1_Activate, not here.
            If System.IO.File.Exists(arg) Then
                startfile = arg
            End If

            ' Centers FormWarning horizontally over the main window. "/" yields a Double, which is
            ' rounded back to an Integer on assignment.
            FormWarning.Left = Me.Left + (Me.Width - FormWarning.Width) / 2
            FormWarning.Top = Me.Top + 200
            FormWarning.Visible = False
        Catch ex10 As Exception
            Beep()
            ' The program cannot work without the rest of the start, the temp folder above all.
            MessageBox.Show(ex10.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

    End Sub

    ''' <summary>
    ''' Sizes and stacks the five thumbnail slots Page1 to Page5 with their labels, selection marker
    ''' and scrollbar. The slot size and left offset come from the screen-height tier, and the gap
    ''' between slots comes from the available height, capped at 27.
    ''' </summary>
    Sub sizethumbnailwindow()
        Try
            Dim labeloffset As Integer
            Dim leftoffset As Integer
            Dim page_size As Size
            Dim pagegap As Integer
            Dim picturewidth As Integer
            ' With Me.Height 1020, header 40 and statbar 22, windowheight is 1020 - 40 - 22 - 76 =
            ' 882.
            Dim windowheight = Me.Height - header - statbar - 36 - 40
            If screenheight >= 1024 Then
                picturewidth = 128
                leftoffset = 4
                ' Continuing the example on a screen at least 1024 tall, (882 + 264 - 640) / 5 =
                ' 101.2. That rounds to 101 on assignment to Integer and is then capped to 27.
                pagegap = (windowheight + 264 - (5 * picturewidth)) / 5
            ElseIf screenheight >= 864 Then
                picturewidth = 108
                leftoffset = 16
                pagegap = (windowheight + 100 - (5 * picturewidth)) / 5
            ElseIf screenheight >= 768 Then
                picturewidth = 98
                leftoffset = 24
                pagegap = (windowheight - 0 - (5 * picturewidth)) / 5
            ElseIf screenheight < 768 Then
                picturewidth = 72
                leftoffset = 32
                pagegap = (windowheight - 60 - (5 * picturewidth)) / 5
            End If
            If pagegap > 27 Then
                pagegap = 27
            End If

            page_size = New Size(picturewidth, picturewidth)
            Page1.Size = page_size
            Page2.Size = page_size
            Page3.Size = page_size
            Page4.Size = page_size
            Page5.Size = page_size
            ' Slot n's top is 40 + (picturewidth + pagegap) * (n - 1). With 128 and 27, the slots
            ' sit at 40, 195, 350, 505 and 660.
            Page1.Location = New Point(leftoffset, (40))
            Page2.Location = New Point(leftoffset, (40 + picturewidth + pagegap))
            Page3.Location = New Point(leftoffset, (40 + ((picturewidth + pagegap) * 2)))
            Page4.Location = New Point(leftoffset, (40 + ((picturewidth + pagegap) * 3)))
            Page5.Location = New Point(leftoffset, (40 + ((picturewidth + pagegap) * 4)))

            ' marker2 is 2 pixels larger than a slot on every side. openpage sets its Top to the
            ' chosen slot's top minus 2.
            marker2.Height = (page_size.Height + 4)
            marker2.Width = page_size.Width + 4
            marker2.Left = Page1.Left - 2
            marker2.SendToBack()
            ' Centers a 32-pixel-wide label under the slot, so (128 - 32) / 2 = 48.
            labeloffset = (page_size.Width - 32) / 2
            LabelPage1.Left = leftoffset + labeloffset
            LabelPage2.Left = leftoffset + labeloffset
            LabelPage3.Left = leftoffset + labeloffset
            LabelPage4.Left = leftoffset + labeloffset
            LabelPage5.Left = leftoffset + labeloffset
            Dim toffset As Integer
            ' When the gap is below 24, the label is raised 10 pixels so it overlaps the bottom of
            ' its thumbnail. Otherwise it sits 2 pixels below the slot.
            If pagegap < 24 Then
                toffset = -10
            Else
                toffset = 2
            End If
            LabelPage1.Top = Page1.Top + page_size.Height + toffset
            LabelPage2.Top = Page2.Top + page_size.Height + toffset
            LabelPage3.Top = Page3.Top + page_size.Height + toffset
            LabelPage4.Top = Page4.Top + page_size.Height + toffset
            LabelPage5.Top = Page5.Top + page_size.Height + toffset
            GroupBoxThumbnails.Height = windowheight
            Panel3.Height = windowheight + 2
            ' The scrollbar is aligned with the first slot, 3 pixels to the right of the
            ' thumbnails.
            VScrollBar3.Top = Page1.Top
            VScrollBar3.Left = Page1.Left + picturewidth + 3


        Catch ex As Exception
            MessageBox.Show("Error Sizing Thumbnails", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Pending redactions (lastrect2 &gt;= 0) and unsaved changes (pagechanged) both stop the open
    ''' before the dialog. Only a confirmed choice sets sourcefile and hands over to openfile2,
    ''' whose exceptions are shown here.
    ''' </summary>
    Private Sub openfile()

        Dim s As String
        FormWarning.Visible = False
        ' Pending redactions are passed to checkredactionstatus, and no file dialog is shown in
        ' this call.
        If lastrect2 >= 0 Then
            checkredactionstatus()
            Exit Sub
        End If
        If pagechanged Then
            s = "You have not re-saved the previous file and the changes, if any, will be lost.  Do you wish to open a new file without saving the changes to the current file?"
            If MessageBox.Show(s, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = "Open File"
        OpenFileDialog1.Filter = "TIFF Files (*.tif)|*.tif|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        recentfile_off = 0

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                sourcefile = OpenFileDialog1.FileName
                result = openfile2()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Open File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            OpenFileDialog1.InitialDirectory = ""
        End If
    End Sub

    ''' <summary>
    ''' p is a display position, not a page index. When show is False, the page is loaded into
    ''' vimage, img and props only, and none of the view, thumbnail or navigation controls change.
    ''' </summary>
    Private Function openpage(ByVal p As Integer, ByVal show As Boolean) As Boolean
        Dim newheight As Integer
        Dim newwidth As Integer
        Dim tiffinfo As TiffDataEx
        Dim rez As Integer
        Dim tiffinfo2 As TiffDataEx

        Try
            ' "Or" evaluates both bounds, which is harmless here. Any position outside 0 to Count
            ' - 1 beeps and leaves the current page unchanged.
            If p < 0 Or p > (ListBox1.Items.Count - 1) Then Beep() : Exit Function
            If lastrect2 >= 0 Then
                MessageBox.Show("You have not completed the reactions.  Please confirm or cancel the redactions.", "Redactions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If

            ' lastrect2 = -1 marks none pending.
            Array.Clear(rect2, 0, rect2.Length)
            lastrect2 = -1
            currentpage = p
            ' p now becomes the stored page index from ListBox1, while currentpage keeps the
            ' display position. After a reorder, position 2 might hold page 5, so page5.tif and
            ' props(5) are used.
            p = ListBox1.Items(p)
            If Not show Then
                nothumbnails = True
            Else
                nothumbnails = False
            End If
            ' An edited single-page copy in the temp folder takes precedence over the page in
            ' sourcefile.
            Dim tfile As String = tempfolder & "page" & p & ".tif"
            If IO.File.Exists(tfile) Then
                ' The previous Image and the vimage buffer are released before new ones are
                ' allocated. A buffwidth of 0 means no buffer is held.
                If Not img Is Nothing Then
                    img.Dispose()
                    img = Nothing
                End If

                If vimage.buffwidth <> 0 Then
                    freeimage(vimage)
                End If

                ' The temp copy holds one page, so index 0 is read. Its resolution comes from
                ' props(p), which this branch does not refresh.
                rcode = tiffinfopagebyindexex(tfile, tiffinfo, 0)
                newwidth = tiffinfo.width
                newheight = tiffinfo.length
                rcode = allocimage(vimage, newwidth, newheight, tiffinfo.vbitcount)
                rcode = loadtifpagebyindex(tfile, vimage, 0)
                img = Image.FromHbitmap(vimage.hBitmap)
                img.SetResolution(props(p).resx, props(p).resy)
                ' An edited copy exists for this page, so Restore is enabled.
                ButtonRestore.Enabled = True
                Application.DoEvents()
            Else
                If Not img Is Nothing Then
                    img.Dispose()
                    img = Nothing
                End If

                If vimage.buffwidth <> 0 Then
                    freeimage(vimage)
                End If

                rcode = tiffinfopagebyindexex(sourcefile, tiffinfo2, p)
                newwidth = tiffinfo2.width
                newheight = tiffinfo2.length

                props(p).color = tiffinfo2.vbitcount
                props(p).tiffcompression = tiffinfo2.comp
                props(p).fillorder = tiffinfo2.fillorder
                ' A page is flagged multi-strip when a strip covers fewer than half its rows. For
                ' example, 64 rows per strip on a 1000-row page sets it. Nothing here resets the
                ' flag to False.
                If tiffinfo2.rowsperstrip < tiffinfo2.length / 2 Then
                    props(p).multistrip = True
                End If
                props(p).imagewidth = newwidth
                props(p).imageheight = newheight
                tiffgetxyresolutionpagebyindex(sourcefile, props(p).resx, props(p).resy, rez, p)
                rcode = allocimage(vimage, newwidth, newheight, props(p).color)
                rcode = loadtifpagebyindex(sourcefile, vimage, p)
                img = Image.FromHbitmap(vimage.hBitmap)
                img.SetResolution(props(p).resx, props(p).resy)

                ' rcode is checked only after the load and the Image creation. The message shows
                ' the one-based page number and the library's return code.
                If rcode <> 0 Then
                    MessageBox.Show("Error opening page " & (p + 1) & ".  " & rcode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Function
                End If
                ' The page came from the source file, so there is no edited copy; Restore is
                ' disabled when the page is shown and enabled when it is loaded silently.
                If show Then
                    ButtonRestore.Enabled = False
                Else
                    ButtonRestore.Enabled = True
                End If
                Application.DoEvents()
            End If
            If Not show Then

                Exit Function

            End If
            ' Switching AutoScroll off and on resets Panel1's scroll position, so a new page
            ' starts at its top-left.
            Panel1.AutoScroll = False
            Panel1.AutoScroll = True
            PictureBox2.Left = 2
            PictureBox2.Top = 2
            displayscale = 1
            If props(p).color = 1 Then
                ToolStripMenuItemWhiteFlood.Enabled = True
            Else
                ToolStripMenuItemWhiteFlood.Enabled = False
            End If
            Application.DoEvents()
            img_w = img.Width
            img_h = img.Height
            ' Resolutions are scaled by 1/100, so 300 dpi gives 3. These fields and img_w, img_h
            ' and displayscale are all set before size_it_zoom runs.
            rez_x = props(p).resx / 100
            rez_y = props(p).resy / 100
            result = size_it_zoom()
            ToolStripStatusLabelName.Text = currentfile
            If GroupBoxThumbnails.Enabled And GroupBoxThumbnails.Visible Then
                ' VScrollBar3.Value is the first page shown in the thumbnail column, so an offset
                ' of 0 to 4 selects slot Page1 to Page5 for the marker.
                If currentpage - VScrollBar3.Value = 0 Then
                    marker2.Top = Page1.Top - 2

                ElseIf currentpage - VScrollBar3.Value = 1 Then
                    marker2.Top = Page2.Top - 2

                ElseIf currentpage - VScrollBar3.Value = 2 Then
                    marker2.Top = Page3.Top - 2

                ElseIf currentpage - VScrollBar3.Value = 3 Then
                    marker2.Top = Page4.Top - 2

                ElseIf currentpage - VScrollBar3.Value = 4 Then
                    marker2.Top = Page5.Top - 2
                End If
                marker2.Visible = True
            End If
            ' An offset outside 0 to 4 means the page is scrolled out of the column. The
            ' thumbnails are rebuilt around currentpage, and showmarker places the marker again.
            If currentpage - VScrollBar3.Value > 4 Then
                createthumbnails(currentpage)
                marker2.Visible = False
                result = showmarker()
            ElseIf currentpage - VScrollBar3.Value < 0 Then
                createthumbnails(currentpage)
                marker2.Visible = False
                result = showmarker()
            End If
            ' This is true only on the last page; with 10 pages, 9 > 8. A one-page document also
            ' takes this branch (0 > -1), so First and Prior are enabled on its only page.
            If currentpage > ListBox1.Items.Count - 2 Then
                ToolStripButtonPagesLast.Enabled = False
                ToolStripButtonPagesNext.Enabled = False
                ToolStripButtonPagesFirst.Enabled = True
                ToolStripButtonPagesPrior.Enabled = True
                ToolStripButtonPagesSelect.Enabled = True
                LastPageToolStripMenuItem.Enabled = False
                NextPageToolStripMenuItem.Enabled = False
                With FirstPageToolStripMenuItem
                    .Enabled = True
                End With

                With PriorPageToolStripMenuItem
                    .Enabled = True
                End With
                With SelectPageToolStripMenuItem
                    .Enabled = True
                End With
                With NextPageToolStripMenuItem1
                    .Enabled = True
                End With

                With PreviousPageToolStripMenuItem
                    .Enabled = True
                End With
                With SelectAPageToolStripMenuItem
                    .Enabled = True
                End With
            ElseIf currentpage = 0 Then

                ToolStripButtonPagesFirst.Enabled = False
                ToolStripButtonPagesPrior.Enabled = False
                ToolStripButtonPagesLast.Enabled = True
                ToolStripButtonPagesNext.Enabled = True
                ToolStripButtonPagesSelect.Enabled = True
                With LastPageToolStripMenuItem
                    .Enabled = True
                End With

                With NextPageToolStripMenuItem
                    .Enabled = True
                End With
                With SelectPageToolStripMenuItem
                    .Enabled = True
                End With
                With FirstPageToolStripMenuItem
                    .Enabled = False
                End With
                With PriorPageToolStripMenuItem
                    .Enabled = False
                End With
                With NextPageToolStripMenuItem1
                    .Enabled = True
                End With
                With SelectAPageToolStripMenuItem
                    .Enabled = True
                End With
                With PreviousPageToolStripMenuItem
                    .Enabled = False
                End With
            Else
                ToolStripButtonPagesFirst.Enabled = True
                ToolStripButtonPagesPrior.Enabled = True
                ToolStripButtonPagesLast.Enabled = True
                ToolStripButtonPagesNext.Enabled = True
                ToolStripButtonPagesSelect.Enabled = True
                With LastPageToolStripMenuItem
                    .Enabled = True
                End With

                With NextPageToolStripMenuItem
                    .Enabled = True
                End With
                With SelectPageToolStripMenuItem
                    .Enabled = True
                End With
                With FirstPageToolStripMenuItem
                    .Enabled = True
                End With
                With PriorPageToolStripMenuItem
                    .Enabled = True
                End With
                With NextPageToolStripMenuItem1
                    .Enabled = True
                End With
                With SelectAPageToolStripMenuItem
                    .Enabled = True
                End With
                With PreviousPageToolStripMenuItem
                    .Enabled = True
                End With
            End If


            ' Runs last, after currentpage and props(p) hold the new page's values.
            showinformation()
        Catch ex1 As Exception
            MessageBox.Show(ex1.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Function

    ''' <summary>
    ''' Builds the page-info text for LabelInfo from props of the page at currentpage. Any
    ''' exception, such as an empty ListBox1, empties the label instead.
    ''' </summary>
    Sub showinformation()

        Dim s As String
        Dim s1 As String
        Dim ff As String
        Dim ms As String
        Dim p As Integer
        Try
            p = ListBox1.Items(currentpage)
            s = "Page    " & (currentpage + 1) & " of " & ListBox1.Items.Count
            ' When the display position differs from the stored index, the stored page number is
            ' added in parentheses. Position 2 holding page 5 of 10 reads "Page 3 of 10 (6)".
            If currentpage <> ListBox1.Items(currentpage) Then
                s = s & "    (" & (ListBox1.Items(currentpage) + 1) & ")"
            End If
            s = s & vbCrLf
            s = s & "Size     " & props(p).imagewidth & " x " & props(p).imageheight & vbCrLf
            s = s & "Res     " & props(p).resx & " x " & props(p).resy & vbCrLf
            s = s & "Colors  " & props(p).color & vbCrLf
            ff = ""
            ' Fill order 2 is marked " F2" and multi-strip pages " MS " after the compression
            ' value.
            If props(p).fillorder = 2 Then ff = " F2"
            ms = ""
            If props(p).multistrip Then ms = " MS "
            s1 = props(p).tiffcompression.ToString() & " "
            If s1 = "" Then s1 = props(p).tiffcompression.ToString()
            s = s & "TIFF     " & s1 & ff & ms & vbCrLf
            LabelInfo.Text = s
            LabelInfo.Visible = True
            Exit Sub
        Catch ex As Exception
            LabelInfo.Text = ""
        End Try


    End Sub

End Class

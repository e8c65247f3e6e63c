''' <summary>Insert, move, exclude, rotate, invert, restore and formatting of the current page.</summary>
Public Class EditTests

    ''' <summary>Saves every page to a new file and returns that file.</summary>
    Public Shared Function SaveAll(ByVal user As User, ByVal name As String) As String
        ' Any file left by an earlier run is removed, so Describe later reads only what this save
        ' writes; the save dialog's answer is set up before the click that opens it.
        Dim saved As String = IO.Path.Combine(Pages.Folder, name)
        IO.File.Delete(saved)
        user.AnswerFile("Save File", "Save", saved)
        user.Perform(Sub() user.Form.SaveAsAllPagesTIFFToolStripMenuItem.PerformClick())
        Return saved
    End Function

    ''' <summary>
    ''' ListBox1 holds one entry per page in display order, each numbering the page as first loaded
    ''' or added, so after one insert into seven pages the new page shows as 7.
    ''' </summary>
    Private Shared Function Order(ByVal user As User) As String
        Return String.Join(",", user.Form.ListBox1.Items.Cast(Of Object))
    End Function

    <Fact>
    Public Sub InsertPutsThePickedPageAtTheCurrentPosition()
        Dim seven As String = Pages.SevenPages()
        Using user As New User
            OpenTests.OpenFile(user, seven)
            ' Clicking the third thumbnail makes index 2 the current position; page 5 of the
            ' picked file goes in there and pushes 2 to 6 down, hence 0,1,7,2,3,4,5,6 and Page 3
            ' of 8.
            user.Click(user.Form.Page3)
            user.AnswerFile("Insert Page", "Open", seven)
            user.Answer("Select Page", "OK", Sub(f) CType(f, TIFF_FixIT.FormPages).TextBoxPage.Text = "5")
            user.Perform(Sub() user.Form.ButtonInsertPage.PerformClick())
            Assert.Equal("0,1,7,2,3,4,5,6", Order(user))
            Assert.Contains("Page    3 of 8", user.Form.LabelInfo.Text)
            Assert.Contains("Res     200 x 200", user.Form.LabelInfo.Text)
            Assert.NotNull(user.Form.Page3.Image)
            ' A page number out of the picked file's range inserts nothing.
            user.AnswerFile("Insert Page", "Open", seven)
            user.Answer("Select Page", "OK", Sub(f) CType(f, TIFF_FixIT.FormPages).TextBoxPage.Text = "8")
            ' A second dialog titled Insert Page follows the rejected number 8 and is answered
            ' with OK.
            user.Answer("Insert Page", "OK")
            user.Perform(Sub() user.Form.InsertPageToolStripMenuItem.PerformClick())
            Dim saved As String = SaveAll(user, "inserted.tif")
            Dim expected As List(Of String) = Pages.Describe(seven)
            ' The argument is read before the insert, so the copied entry is page 5's (index 4),
            ' put at index 2: for pages a,b,c,d,e,f,g the first seven become a,b,e,c,d,e,f.
            expected.Insert(2, expected(4))
            Assert.Equal(expected.Take(7), Pages.Describe(saved).Take(7))
            Using page As Bitmap = Pages.Picture(saved, 2)
                ' Pixel (5, 52) lies in the bar page 5 has at rows 50 to 57, so black here checks
                ' the inserted picture and not just its description.
                Assert.Equal(Color.Black.ToArgb(), page.GetPixel(5, 52).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MoveAsksThePosition()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            For Each answer As String In {"3 OK", "9 OK", "0 OK", "5 Cancel"}
                ' Each answer is "number button": 3 with OK moves the current first page to
                ' position 3, giving 1,2,0; then 9 and 0, outside 1 to 7, and 5 with Cancel must
                ' change nothing, so the same assertion holds on every pass.
                user.Answer("Move Page", answer.Split(" "c)(1), Sub(f) CType(f, TIFF_FixIT.FormPagesMove).TextBoxPage.Text = answer.Split(" "c)(0))
                ' The two out-of-range numbers bring up a second Move Page dialog, answered OK.
                If answer.StartsWith("9") Or answer.StartsWith("0") Then user.Answer("Move Page", "OK")
                user.Perform(Sub() user.Form.ButtonMovePage.PerformClick())
                Assert.Equal("1,2,0,3,4,5,6", Order(user))
                ' The number in brackets is the list entry plus one, here entry 0 shown as (1).
                Assert.Contains("Page    3 of 7    (1)", user.Form.LabelInfo.Text)
            Next
            ' Four prompts and the two extra dialogs for 9 and 0 make the six counted.
            Assert.Equal(6, user.Seen.Count - 2)
            Dim saved As String = SaveAll(user, "moved.tif")
            Using page As Bitmap = Pages.Picture(saved, 2)
                ' Saved page 3 is the original first page, whose bar at rows 10 to 17 makes (5,
                ' 12) black.
                Assert.Equal(Color.Black.ToArgb(), page.GetPixel(5, 12).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ExcludeAsksFirstAndKeepsTheLastPage()
        Dim one As String = IO.Path.Combine(Pages.Folder, "one.tif")
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            With user.Form
                .LastPageToolStripMenuItem.PerformClick()
                ' Only Yes excludes: not No, nor the close box, which answers neither.
                user.Answer("Exclude Page", "No")
                user.Perform(Sub() .ButtonExcludePage.PerformClick())
                user.Answer("Exclude Page", Nothing, Sub(f) f.Close())
                user.Perform(Sub() .ButtonExcludePage.PerformClick())
                Assert.Equal(7, .ListBox1.Items.Count)
                user.Answer("Exclude Page", "Yes")
                user.Perform(Sub() .ExcludePageToolStripMenuItem.PerformClick())
                ' The strip is full, up to the page now last, which the marker frames.
                Assert.Equal("Pages 2 - 6", .Label3.Text)
                Assert.Equal({"2", "3", "4", "5", "6"}, { .LabelPage1, .LabelPage2, .LabelPage3, .LabelPage4, .LabelPage5}.Select(Function(l) l.Text))
                Assert.True({ .Page1, .Page2, .Page3, .Page4, .Page5}.All(Function(slot) slot.Image IsNot Nothing))
                Assert.Equal(.Page5.Top - 2, .marker2.Top)
                ' Page2 is the strip's second slot, labelled 3, so entry 2 is excluded, leaving
                ' 0,1,3,4,5; entry 3 now stands third and shows as (4).
                user.Click(.Page2)
                user.Answer("Exclude Page", "Yes")
                user.Perform(Sub() .ExcludePageToolStripMenuItem.PerformClick())
                Assert.Equal("0,1,3,4,5", Order(user))
                Assert.Contains("Page    3 of 5    (4)", .LabelInfo.Text)
            End With
            Assert.Equal(6, Pages.Describe(SaveAll(user, "excluded.tif")).Count)
            IO.File.Delete(one)
            ' The file,0 form of tiffcp copies only the first directory, giving a one-page TIFF.
            Pages.Run("tiffcp", Pages.SevenPages() & ",0 " & one)
            OpenTests.OpenFile(user, one)
            ' With a single page, the exclude command ends in a dialog answered OK and the page is
            ' kept.
            user.Answer("Exclude Page", "OK")
            user.Perform(Sub() user.Form.ToolStripMenuItemExcludePage.PerformClick())
            Assert.Equal(1, user.Form.ListBox1.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RotateTurnsThePage()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            user.Form.ButtonRotate.PerformClick()
            ' The rotate button opens a menu, and the turn itself comes from the item clicked
            ' next.
            Assert.True(user.Form.ContextMenuStripRotate.Visible)
            user.Form.ToolStripMenuItem90.PerformClick()
            ' A quarter turn makes the 120 x 160 page 160 x 120 and enables Restore.
            Assert.Contains("Size     160 x 120", user.Form.LabelInfo.Text)
            Assert.True(user.Form.ButtonRestore.Enabled)
            user.Click(user.Form.Page3)
            user.Form.UpsideToolStripMenuItem.PerformClick()
            user.Click(user.Form.Page5)
            user.Form.CounterClockwiseToolStripMenuItem.PerformClick()
            Dim saved As String = SaveAll(user, "rotated.tif")
            Dim sizes As List(Of String) = Pages.Describe(saved).Select(Function(d) d.Split(","c)(0)).ToList()
            ' Pages 1 and 5 turned a quarter and are 160 x 120; page 3, turned upside down, keeps
            ' 120 x 160 like the untouched pages 2 and 4.
            Assert.Equal({"160 x 120", "120 x 160", "120 x 160", "120 x 160", "160 x 120"}, sizes.Take(5))
            ' The bar at rows 10 to 17 of page 1 turns to columns 142 to 149; page 3's red block
            ' goes to the top left, page 5's bar at rows 50 to 57 to columns 50 to 57.
            Using p1 As Bitmap = Pages.Picture(saved, 0), p3 As Bitmap = Pages.Picture(saved, 2), p5 As Bitmap = Pages.Picture(saved, 4)
                Assert.Equal(Color.Black.ToArgb(), p1.GetPixel(145, 60).ToArgb())
                ' Clockwise, row y goes to column 159 - y, so rows 10 to 17 become columns 149 to
                ' 142; white at column 14 rules out the other direction, which would put the bar
                ' at columns 10 to 17.
                Assert.Equal(Color.White.ToArgb(), p1.GetPixel(14, 60).ToArgb())
                Assert.Equal(Color.Red.ToArgb(), p3.GetPixel(30, 40).ToArgb())
                Assert.Equal(Color.Black.ToArgb(), p5.GetPixel(53, 5).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub InvertMakesEachColourItsNegative()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            For Each page As PictureBox In {user.Form.Page1, user.Form.Page2, user.Form.Page3}
                user.Click(page)
                user.Form.ButtonInvert.PerformClick()
            Next
            Dim saved As String = SaveAll(user, "inverted.tif")
            ' Inverting changes no size, depth, compression or resolution, so the first six
            ' descriptions match the source.
            Assert.Equal(Pages.Describe(Pages.SevenPages()).Take(6), Pages.Describe(saved).Take(6))
            Using p1 As Bitmap = Pages.Picture(saved, 0), p2 As Bitmap = Pages.Picture(saved, 1), p3 As Bitmap = Pages.Picture(saved, 2)
                Assert.Equal(Color.White.ToArgb(), p1.GetPixel(5, 12).ToArgb())
                Assert.Equal(Color.Black.ToArgb(), p1.GetPixel(5, 5).ToArgb())
                ' Page 2's grey at row y is 255 - y: inverted, y.
                Assert.Equal(Color.FromArgb(90, 90, 90).ToArgb(), p2.GetPixel(5, 90).ToArgb())
                ' Red inverts to cyan at a point inside page 3's red block.
                Assert.Equal(Color.Cyan.ToArgb(), p3.GetPixel(80, 120).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RestoreDropsTheEdits()
        Dim seven As String = Pages.SevenPages()
        Using user As New User
            OpenTests.OpenFile(user, seven)
            user.Form.ClockwiseToolStripMenuItem.PerformClick()
            user.Form.ButtonRestore.PerformClick()
            Assert.Contains("Size     120 x 160", user.Form.LabelInfo.Text)
            ' An inserted page goes back to the page as it was inserted.
            user.AnswerFile("Insert Page", "Open", seven)
            user.Answer("Select Page", "OK", Sub(f) CType(f, TIFF_FixIT.FormPages).TextBoxPage.Text = "2")
            ' No page was clicked, so page 2 of the file goes in at the first position, as the
            ' saved file shows below.
            user.Perform(Sub() user.Form.ButtonInsertPage.PerformClick())
            user.Form.ButtonInvert.PerformClick()
            user.Form.RestorePageToolStripMenuItem.PerformClick()
            ' It keeps its compression, LZW, as well.
            Assert.Contains("TIFF     5 ", user.Form.LabelInfo.Text)
            Dim saved As String = SaveAll(user, "restored.tif")
            Assert.Equal(Pages.Describe(seven)(1), Pages.Describe(saved)(0))
            Using a As Bitmap = Pages.Picture(seven, 1), b As Bitmap = Pages.Picture(saved, 0), c As Bitmap = Pages.Picture(seven, 0), d As Bitmap = Pages.Picture(saved, 1)
                ' Every fourth pixel is sampled: the restored insert against the file's page 2,
                ' and the restored first page, now second, against the file's page 1.
                For y As Integer = 0 To 159 Step 4
                    For x As Integer = 0 To 119 Step 4
                        Assert.Equal(a.GetPixel(x, y), b.GetPixel(x, y))
                        Assert.Equal(c.GetPixel(x, y), d.GetPixel(x, y))
                    Next
                Next
            End Using
        End Using
    End Sub

    ''' <summary>FormFormat's answer: the new resolution for both directions, resample, depth and compression.</summary>
    Private Shared Sub Format(ByVal user As User, ByVal button As String, ByVal res As String, ByVal resample As Boolean, ByVal depth As String, ByVal compression As String)
        ' For any depth other than 1, the dialog's compression list must not offer CCITT G4.
        user.Answer("Set Resolutions, Compression, Color", button, Sub(f)
                                                                      Dim form As TIFF_FixIT.FormFormat = f
                                                                      form.TextBoxResXYnew.Text = res
                                                                      form.CheckBoxResampleXY.Checked = resample
                                                                      form.ComboBoxColorsNew.SelectedItem = depth
                                                                      If depth <> "1" Then Assert.DoesNotContain("CCITT G4", form.ComboBoxCompressionNew.Items.Cast(Of String))
                                                                      form.ComboBoxCompressionNew.SelectedItem = compression
                                                                      form.CheckBoxMultistrip.Checked = True
                                                                  End Sub)
        user.Perform(Sub() user.Form.ButtonFormat.PerformClick())
    End Sub

    <Fact>
    Public Sub FormattingSetsResolutionDepthAndCompression()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            user.Click(user.Form.Page3)
            Format(user, "Cancel", "50", True, "8", "LZW")
            ' Cancel leaves page 3 at 100 x 100 dpi, 24-bit colour and TIFF compression 1.
            Assert.Contains("Res     100 x 100" & vbCrLf & "Colors  24" & vbCrLf & "TIFF     1 ", user.Form.LabelInfo.Text)
            Format(user, "OK", "200", True, "1", "CCITT G4")
            ' Resampling from 100 to 200 dpi scales 120 x 160 by 200 / 100 to 240 x 320;
            ' compression 4 is CCITT Group 4, and MS marks multistrip.
            Assert.Contains("Size     240 x 320" & vbCrLf & "Res     200 x 200" & vbCrLf & "Colors  1" & vbCrLf & "TIFF     4  MS ", user.Form.LabelInfo.Text)
            user.Click(user.Form.Page2)
            ' Without resampling only the stated resolution changes, so page 2 keeps 120 x 160 at
            ' 300 x 300.
            Format(user, "OK", "300", False, "24", "PackBits")
            Dim saved As List(Of String) = Pages.Describe(SaveAll(user, "formatted.tif"))
            Assert.Equal("240 x 320, 1 bit, CCITT Group 4, 200 x 200", saved(2))
            Assert.Equal("120 x 160, 24 bit, PackBits, 300 x 300", saved(1))
        End Using
    End Sub

End Class

''' <summary>Annotation, watermark, their multipage forms, multipage deskew and border cleaning, and finding blank pages.</summary>
Public Class MarkTests

    ''' <summary>A 4 inch square white page at 100 dpi and one at 200 dpi.</summary>
    Private Shared Function TwoBlankPages() As String
        ' Deleting the target first means the file read back can only be the one this call writes.
        Dim target As String = IO.Path.Combine(Pages.Folder, "blanks.tif")
        IO.File.Delete(target)
        ' Page one is 400 x 400 pixels at the default 100 dpi and page two is 800 x 800 at 200
        ' dpi, so both are 4 inches square; tiffcp joins the two one-page files into one.
        Pages.Run("tiffcp", Pages.Drawn("blank100", 400, 400, Sub(g) g.Clear(Color.White)) & " " & Pages.Drawn("blank200", 800, 800, Sub(g) g.Clear(Color.White), 200) & " " & target)
        Return target
    End Function

    ''' <summary>The bounds of a page's dark pixels.</summary>
    Private Shared Function Ink(ByVal page As Bitmap) As Rectangle
        ' If the page has no dark pixel, the loop never replaces this, so the result is
        ' Rectangle.Empty.
        Dim found As Rectangle = Rectangle.Empty
        For y As Integer = 0 To page.Height - 1
            For x As Integer = 0 To page.Width - 1
                ' A brightness under 0.5 counts as ink. The first dark pixel seeds the rectangle,
                ' and each later one widens it through Union, so the result is the smallest
                ' rectangle holding every dark pixel. Right and Bottom are exclusive: a last dark
                ' pixel at x = 370 gives Right = 371.
                If page.GetPixel(x, y).GetBrightness() < 0.5 Then found = If(found.IsEmpty, New Rectangle(x, y, 1, 1), Rectangle.Union(found, New Rectangle(x, y, 1, 1)))
            Next
        Next
        Return found
    End Function

    ''' <summary>
    ''' Fills the dialog titled Annotation with the text, the bottom-right position and the medium
    ''' size, then closes it with the given button.
    ''' </summary>
    Private Shared Sub Annotate(ByVal user As User, ByVal text As String, ByVal button As String)
        user.Answer("Annotation", button, Sub(f)
                                              Dim form As TIFF_FixIT.FormAnnotation = f
                                              form.TextBoxText.Text = text
                                              form.ComboBoxPosition.SelectedItem = "Bottom Right"
                                              form.ComboBoxSize.SelectedItem = "Medium"
                                          End Sub)
    End Sub

    ''' <summary>
    ''' The flag picks the solid or the transparent radio button; the dialog is always closed with
    ''' OK.
    ''' </summary>
    Private Shared Sub Watermark(ByVal user As User, ByVal text As String, ByVal solid As Boolean)
        user.Answer("Watermark", "OK", Sub(f)
                                           CType(f, TIFF_FixIT.FormWatermark).TextBoxText.Text = text
                                           With CType(f, TIFF_FixIT.FormWatermark)
                                               If solid Then .RadioButtonSolid.Checked = True Else .RadioButtonTransparent.Checked = True
                                           End With
                                       End Sub)
    End Sub

    ''' <summary>
    ''' Page numbers go in as text, so a test can also type a range that is out of bounds or
    ''' reversed.
    ''' </summary>
    Private Shared Sub Range(ByVal user As User, ByVal frompage As String, ByVal topage As String)
        user.Answer("Page Range", "OK", Sub(f)
                                            CType(f, TIFF_FixIT.FormFromToPage).TextBoxFrom.Text = frompage
                                            CType(f, TIFF_FixIT.FormFromToPage).TextBoxTo.Text = topage
                                        End Sub)
    End Sub

    <Fact>
    Public Sub AnnotationReadsTheSameAtAnyResolution()
        Using user As New User
            OpenTests.OpenFile(user, TwoBlankPages())
            ' The text is only spaces. The second Annotation answer prepared here covers a second
            ' window with that title, which the button click is expected to bring.
            Annotate(user, "   ", "OK")
            user.Answer("Annotation", "OK")
            user.Perform(Sub() user.Form.ButtonAnnotation.PerformClick())
            Annotate(user, "Seen", "Cancel")
            user.Perform(Sub() user.Form.AnnotationToolStripMenuItem.PerformClick())
            ' Neither the blank text nor the cancelled dialog may mark the page as changed.
            Assert.False(user.Field("pagechanged"))
            Annotate(user, "Seen", "OK")
            user.Perform(Sub() user.Form.ButtonAnnotation.PerformClick())
            ' The second annotation goes on the 200 dpi page, so the two results can be compared
            ' at different resolutions.
            user.Click(user.Form.Page2)
            Annotate(user, "Seen", "OK")
            user.Perform(Sub() user.Form.AnnotationToolStripMenuItem.PerformClick())
            Dim saved As String = EditTests.SaveAll(user, "annotated.tif")
            Using p1 As Bitmap = Pages.Picture(saved, 0), p2 As Bitmap = Pages.Picture(saved, 1)
                Dim a As Rectangle = Ink(p1), b As Rectangle = Ink(p2)
                ' A quarter inch in from the bottom right corner, and twice the pixels at twice the resolution.
                Assert.InRange(a.Right, 365, 376)
                ' At 100 dpi a quarter inch is 25 pixels, so on the 400-pixel page the text should
                ' end near 400 - 25 = 375; the ranges leave slack for glyph edges.
                Assert.InRange(a.Bottom, 360, 376)
                ' With Right at most 376 and Left at least 300, the text is at most 76 pixels wide
                ' on the 100 dpi page.
                Assert.InRange(a.Left, 300, 365)
                ' Page two has twice the dpi, so text of the same physical size should cover about
                ' twice the pixels in each direction; 1.7 to 2.3 allows for rounding in font
                ' rendering.
                Assert.InRange(b.Height / a.Height, 1.7, 2.3)
                Assert.InRange(b.Width / a.Width, 1.7, 2.3)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The first session sets annotation and watermark choices and closes. The second session opens
    ''' a freshly rewritten file, opens both dialogs, and cancels them while recording what they
    ''' show.
    ''' </summary>
    <Fact>
    Public Sub ChoicesComeBackAfterARestart()
        Using user As New User
            OpenTests.OpenFile(user, TwoBlankPages())
            Annotate(user, "Kept", "OK")
            user.Perform(Sub() user.Form.AnnotationToolStripMenuItem.PerformClick())
            Watermark(user, "COPY", True)
            user.Perform(Sub() user.Form.WatermarkToolStripMenuItem.PerformClick())
            ' Closing the window ends the first session before the second User is created.
            user.Form.CloseToolStripMenuItem.PerformClick()
        End Using
        Using user As New User
            ' TwoBlankPages rewrites the file, so this session starts from pages with no marks.
            OpenTests.OpenFile(user, TwoBlankPages())
            Dim seen As New List(Of String)
            user.Answer("Annotation", "Cancel", Sub(f)
                                                    Dim form As TIFF_FixIT.FormAnnotation = f
                                                    ' The combo boxes are read by their Text, so the
                                                    ' recorded string is exactly what the dialog
                                                    ' displays, for example "Kept Bottom Right Medium".
                                                    seen.Add(form.TextBoxText.Text & " " & form.ComboBoxPosition.Text & " " & form.ComboBoxSize.Text)
                                                End Sub)
            user.Perform(Sub() user.Form.AnnotationToolStripMenuItem.PerformClick())
            user.Answer("Watermark", "Cancel", Sub(f) seen.Add(CType(f, TIFF_FixIT.FormWatermark).TextBoxText.Text))
            user.Perform(Sub() user.Form.WatermarkToolStripMenuItem.PerformClick())
            Assert.Equal({"Kept Bottom Right Medium", "COPY"}, seen)
            ' Both dialogs were cancelled, so showing the remembered choices must not count as a
            ' page change.
            Assert.False(user.Field("pagechanged"))
        End Using
    End Sub

    <Fact>
    Public Sub WatermarkSeeThroughLeavesThePageReadable()
        ' Bars 2 pixels wide start at x = 10, 30, …, 390. That gives 20 bars and 40 dark pixels on
        ' any row before a watermark.
        Dim lines As String = Pages.Drawn("lines", 400, 300, Sub(g)
                                                                 For x As Integer = 10 To 390 Step 20
                                                                     g.FillRectangle(Brushes.Black, x, 0, 2, 300)
                                                                 Next
                                                             End Sub)
        Dim twice As String = IO.Path.Combine(Pages.Folder, "lines2.tif")
        IO.File.Delete(twice)
        ' The same drawn page is copied twice, so the solid and see-through marks start from
        ' identical pages.
        Pages.Run("tiffcp", lines & " " & lines & " " & twice)
        Using user As New User
            OpenTests.OpenFile(user, twice)
            ' With empty text, the watermark must leave the page unchanged, as the assertion below
            ' checks.
            Watermark(user, "", True)
            user.Perform(Sub() user.Form.ButtonWatermark.PerformClick())
            Assert.False(user.Field("pagechanged"))
            ' The solid mark goes on page one through the button. The see-through mark goes on
            ' page two through the menu item.
            Watermark(user, "DRAFT", True)
            user.Perform(Sub() user.Form.ButtonWatermark.PerformClick())
            user.Click(user.Form.Page2)
            Watermark(user, "DRAFT", False)
            user.Perform(Sub() user.Form.WatermarkToolStripMenuItem.PerformClick())
            Dim saved As String = EditTests.SaveAll(user, "watermarked.tif")
            Using solid As Bitmap = Pages.Picture(saved, 0), seethrough As Bitmap = Pages.Picture(saved, 1)
                ' Counts the dark pixels along row 150 across all 400 columns.
                Dim dark = Function(page As Bitmap) Enumerable.Range(0, 400).Count(Function(x) page.GetPixel(x, 150).GetBrightness() < 0.5)
                ' The middle row crosses 20 lines of 2 pixels; the text adds to them.
                Assert.InRange(dark(seethrough), 50, 120)
                ' The solid mark must darken at least 60 more pixels of that row than the
                ' see-through one, up to the full 400.
                Assert.InRange(dark(solid), dark(seethrough) + 60, 400)
                ' Column 190 lies inside the tenth bar (10 + 9 × 20). It must stay dark on all 300
                ' rows, so the see-through mark never hides the lines beneath it.
                Assert.True(Enumerable.Range(0, 300).All(Function(y) seethrough.GetPixel(190, y).GetBrightness() < 0.5))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MultipageAnnotationAndWatermarkTakeTheRange()
        Dim seven As String = Pages.SevenPages()
        Using user As New User
            OpenTests.OpenFile(user, seven)
            ' A range starting at 0 is expected to bring a window titled Annotation, answered with
            ' OK. Page index 0 staying unchanged below shows that this attempt marked nothing.
            Range(user, "0", "3")
            user.Answer("Annotation", "OK")
            user.Perform(Sub() user.Form.MultiAnnotationsToolStripMenuItem.PerformClick())
            ' Pages 2 to 4 (indices 1 to 3) get both an annotation and a watermark.
            Range(user, "2", "4")
            Annotate(user, "A", "OK")
            user.Perform(Sub() user.Form.MultiAnnotationsToolStripMenuItem.PerformClick())
            Range(user, "2", "4")
            Watermark(user, "W", True)
            user.Perform(Sub() user.Form.MultipageWatermarksToolStripMenuItem.PerformClick())
            ' Marking a range leaves the view on page 1.
            Assert.Contains("Page    1 of 7", user.Form.LabelInfo.Text)
            Dim saved As String = EditTests.SaveAll(user, "multimarked.tif")
            For page As Integer = 0 To 4
                Using a As Bitmap = Pages.Picture(seven, page), b As Bitmap = Pages.Picture(saved, page)
                    ' Walks all 120 × 160 = 19200 pixels by one index, with x = i Mod 120 and y =
                    ' i \ 120; for example, i = 250 is x = 10, y = 2. A pixel counts when it is
                    ' dark in one file and light in the other.
                    Dim changed As Integer = Enumerable.Range(0, 120 * 160).Count(Function(i) (a.GetPixel(i Mod 120, i \ 120).GetBrightness() < 0.5) <> (b.GetPixel(i Mod 120, i \ 120).GetBrightness() < 0.5))
                    ' Only indices 1 to 3 may differ, by 100 to 10000 pixels; pages 1 and 5 must
                    ' be identical to the source.
                    If page >= 1 And page <= 3 Then Assert.InRange(changed, 100, 10000) Else Assert.Equal(0, changed)
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MultipageDeskewAndBorderCleanTakeTheRange()
        Dim mixed As String = IO.Path.Combine(Pages.Folder, "mixed.tif")
        IO.File.Delete(mixed)
        ' The second page is Framed and sits between two Skewed pages, so a deskew range of 1 to 3
        ' covers all three while the border clean covers page 2 alone.
        Pages.Run("tiffcp", SelectionTests.Skewed() & " " & SelectionTests.Framed() & " " & SelectionTests.Skewed() & " " & mixed)
        Using user As New User
            OpenTests.OpenFile(user, mixed)
            Range(user, "1", "3")
            user.Perform(Sub() user.Form.MultipageDeskewToolStripMenuItem.PerformClick())
            Range(user, "2", "2")
            user.Perform(Sub() user.Form.MultipageBorderCleanToolStripMenuItem.PerformClick())
            ' SelectionTests.Fall must give a value from -2 to 2 for both skewed pages, at indices
            ' 0 and 2.
            Assert.InRange(SelectionTests.Fall(user, 0), -2, 2)
            Assert.InRange(SelectionTests.Fall(user, 2), -2, 2)
            Using page As Bitmap = Pages.Picture(IO.Path.Combine(Pages.Folder, "deskewed.tif"), 1)
                ' After border cleaning, the pixel near the left edge of the framed page must be
                ' white, while the one inside at (80, 80) stays black.
                Assert.Equal(Color.White.ToArgb(), page.GetPixel(5, 100).ToArgb())
                Assert.Equal(Color.Black.ToArgb(), page.GetPixel(80, 80).ToArgb())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A letter page with one line of 16 point text, under 1 dark pixel in 1000, is not blank; a white
    ''' one with four specks is.
    ''' </summary>
    <Fact>
    Public Sub FindsTheNextBlankPage()
        Dim seven As String = Pages.SevenPages()
        Dim target As String = IO.Path.Combine(Pages.Folder, "withblank.tif")
        ' At 850 x 1100 pixels this is a letter page at 100 dpi, holding one line of text.
        Dim text As String = Pages.Drawn("textline", 850, 1100, Sub(g) g.DrawString("Not a blank page", New Font(FontFamily.GenericSansSerif, 16), Brushes.Black, 100, 100))
        Dim specks As String = Pages.Drawn("specks", 850, 1100, Sub(g)
                                                                    ' Draws 2 × 2 specks at (100,200), (300,400),
                                                                    ' (500,600) and (700,800), which is 16 dark pixels
                                                                    ' in all.
                                                                    For Each x As Integer In {100, 300, 500, 700}
                                                                        g.FillRectangle(Brushes.Black, x, x + 100, 2, 2)
                                                                    Next
                                                                End Sub)
        IO.File.Delete(target)
        ' The "file,N" form makes tiffcp take only directory N. The result has four pages: page 1
        ' of the seven-page file, the text page, the specks page and page 3 of the seven-page
        ' file.
        Pages.Run("tiffcp", seven & ",0 " & text & " " & specks & " " & seven & ",2 " & target)
        Using user As New User
            OpenTests.OpenFile(user, target)
            ' Starting on page 1, the search should skip the text page and stop on the specks
            ' page, page 3. No dialog answer is prepared for this click.
            user.Form.MoveToNextBlankPageToolStripMenuItem.PerformClick()
            Assert.Contains("Page    3 of 4", user.Form.LabelInfo.Text)
            ' No page after page 3 is blank, so a window titled Find Blank Page is answered with
            ' OK, and the view must stay where it was.
            user.Answer("Find Blank Page", "OK")
            user.Perform(Sub() user.Form.MoveToNextBlankPageToolStripMenuItem.PerformClick())
            Assert.Contains("Page    3 of 4", user.Form.LabelInfo.Text)
        End Using
    End Sub

End Class

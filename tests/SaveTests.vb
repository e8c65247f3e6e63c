''' <summary>Save All Pages, Save Range of Pages and the DEMO page.</summary>
Public Class SaveTests

    ''' <summary>
    ''' Written as Describe formats it: a 1-bit G4 page of 1700 x 2200 pixels at 200 dpi, which is
    ''' 8.5 x 11 inches.
    ''' </summary>
    Public Const DemoPage As String = "1700 x 2200, 1 bit, CCITT Group 4, 200 x 200"

    ''' <summary>
    ''' Deletes any earlier file with this name, so each test reads back only what it wrote.
    ''' </summary>
    Private Shared Function Target(ByVal name As String) As String
        Dim file As String = IO.Path.Combine(Pages.Folder, name)
        IO.File.Delete(file)
        Return file
    End Function

    <Fact>
    Public Sub SaveAllWritesEveryPageAsItIsAndTheDemoPage()
        Dim source As String = Pages.SevenPages()
        Dim saved As String = Target("saved.tif")
        Using user As New User
            OpenTests.OpenFile(user, source)
            user.AnswerFile("Save File", "Save", saved)
            user.Perform(Sub() user.Form.SaveAsAllPagesTIFFToolStripMenuItem.PerformClick())
            ' The window titles seen so far: DEMO Version, then the open dialog, then the save
            ' dialog.
            Assert.Equal({"DEMO Version", "Open File", "Save File"}, user.Seen)
        End Using
        ' A page without resolution tags is written at the 72 dpi it was shown with.
        Dim expected As List(Of String) = Pages.Describe(source)
        expected(6) = expected(6).Replace("no resolution", "72 x 72")
        expected.Add(DemoPage)
        Assert.Equal(expected, Pages.Describe(saved))
        For page As Integer = 0 To 6
            Using a As Bitmap = Pages.Picture(source, page), b As Bitmap = Pages.Picture(saved, page)
                ' Compares every third pixel of each 120 x 160 page: 54 rows by 40 columns, or
                ' 2160 samples per page.
                For y As Integer = 0 To 159 Step 3
                    For x As Integer = 0 To 119 Step 3
                        Assert.Equal(a.GetPixel(x, y), b.GetPixel(x, y))
                    Next
                Next
            End Using
        Next
        Using demo As Bitmap = Pages.Picture(saved, 7)
            ' Black has the lowest ARGB value of any opaque colour, so a minimum equal to black
            ' means row 1100 of the added page holds at least one black pixel.
            Assert.Equal(Color.Black.ToArgb(), Enumerable.Range(0, 1700).Select(Function(x) demo.GetPixel(x, 1100).ToArgb()).Min())
        End Using
    End Sub

    <Fact>
    Public Sub SavingOverTheOpenFileOpensTheSavedFile()
        Dim file As String = Target("over.tif")
        ' Works on a copy, so overwriting it leaves the shared seven-page file intact.
        IO.File.Copy(Pages.SevenPages(), file)
        Using user As New User
            OpenTests.OpenFile(user, file)
            user.AnswerFile("Save File", "Save", file)
            ' Saving over the open file brings a window titled Save, answered with OK.
            user.Answer("Save", "OK")
            user.Perform(Sub() user.Form.SaveAsAllPagesTIFFToolStripMenuItem.PerformClick())
            ' After the save, the program shows the rewritten file: the seven pages plus the added
            ' page, starting again at page 1.
            Assert.Equal(8, user.Form.ListBox1.Items.Count)
            Assert.Contains("Page    1 of 8", user.Form.LabelInfo.Text)
            Assert.Equal(file, user.Form.ToolStripStatusLabelName.Text)
        End Using
        Assert.Equal(DemoPage, Pages.Describe(file).Last())
    End Sub

    <Fact>
    Public Sub SaveRangeWritesThosePages()
        Dim saved As String = Target("range.tif")
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            user.Answer("Page Range", "OK", Sub(f)
                                                CType(f, TIFF_FixIT.FormFromToPage).TextBoxFrom.Text = "2"
                                                CType(f, TIFF_FixIT.FormFromToPage).TextBoxTo.Text = "4"
                                            End Sub)
            user.AnswerFile("Save File", "Save", saved)
            user.Perform(Sub() user.Form.SaveAsRangeOfPagesTIFFToolStripMenuItem.PerformClick())
        End Using
        ' GetRange(1, 3) takes indices 1 to 3, which are pages 2 to 4.
        Dim expected As List(Of String) = Pages.Describe(Pages.SevenPages()).GetRange(1, 3)
        expected.Add(DemoPage)
        Assert.Equal(expected, Pages.Describe(saved))
    End Sub

    <Fact>
    Public Sub WrongRangeWritesNothing()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            ' Tries a start of 0, an end past the seventh page, and a start after the end. Each
            ' try is followed by a window titled Save File, answered with OK.
            For Each range As String In {"0 3", "2 8", "5 2"}
                user.Answer("Page Range", "OK", Sub(f)
                                                    CType(f, TIFF_FixIT.FormFromToPage).TextBoxFrom.Text = range.Split(" "c)(0)
                                                    CType(f, TIFF_FixIT.FormFromToPage).TextBoxTo.Text = range.Split(" "c)(1)
                                                End Sub)
                user.Answer("Save File", "OK")
                user.Perform(Sub() user.Form.SaveAsRangeOfPagesTIFFToolStripMenuItem.PerformClick())
            Next
            ' The page range box cancelled: nothing is asked after it.
            user.Answer("Page Range", "Cancel")
            user.Perform(Sub() user.Form.SaveAsRangeOfPagesTIFFToolStripMenuItem.PerformClick())
            ' Nine titles: DEMO Version, Open File, two for each of the three wrong ranges, and
            ' the cancelled Page Range.
            Assert.Equal(9, user.Seen.Count)
        End Using
    End Sub

End Class

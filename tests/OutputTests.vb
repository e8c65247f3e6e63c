Imports System.Drawing.Printing

''' <summary>Printing, TIFF-to-PDF conversion and the Append Files utility.</summary>
Public Class OutputTests

    ''' <summary>Answers the print dialog: all pages, or a range when from is given.</summary>
    Private Shared Sub Print(ByVal user As User, ByVal button As String, Optional ByVal from As String = "", Optional ByVal upto As String = "")
        ' Without a from value the dialog keeps its default and prints all pages. With one, the
        ' handler finds the radio button whose text, once the & accelerator mark is removed, is
        ' "Pages". It then fills the text boxes in that button's container, ordered left to right,
        ' as from and to.
        user.Answer("Print", button, Sub(f)
                                         If from = "" Then Exit Sub
                                         Dim pages As RadioButton = User.All(f).OfType(Of RadioButton).First(Function(r) r.Text.Replace("&", "") = "Pages")
                                         pages.Checked = True
                                         Dim boxes = User.All(pages.Parent).OfType(Of TextBox).OrderBy(Function(t) t.Left).ToList()
                                         boxes(0).Text = from
                                         boxes(1).Text = upto
                                     End Sub)
    End Sub

    ''' <summary>The pages the last print drew, each page's darkness from 0 to 1.</summary>
    Private Shared Function Printed(ByVal preview As PreviewPrintController) As List(Of Double)
        ' Samples every fourth pixel in each direction and divides the dark count by (width \ 4) ×
        ' (height \ 4); a 400 × 600 image gives 100 × 150 = 15000 for the divisor.
        Return preview.GetPreviewPageInfo().Select(Function(info)
                                                       Dim page As New Bitmap(info.Image)
                                                       Dim dark As Integer = 0
                                                       For y As Integer = 0 To page.Height - 1 Step 4
                                                           For x As Integer = 0 To page.Width - 1 Step 4
                                                               If page.GetPixel(x, y).GetBrightness() < 0.5 Then dark += 1
                                                           Next
                                                       Next
                                                       Return dark / ((page.Width \ 4) * (page.Height \ 4))
                                                   End Function).ToList()
    End Function

    <Fact>
    Public Sub PrintsTheRangeAndTheCurrentPage()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            user.Click(user.Form.Page3)
            user.Form.ButtonInvert.PerformClick()
            ' A PreviewPrintController keeps each printed page as an image, which Printed reads
            ' back instead of sending anything to a printer.
            Dim preview As New PreviewPrintController
            user.Form.PrintDocument1.PrintController = preview
            Print(user, "OK", "2", "4")
            user.Perform(Sub() user.Form.PrintToolStripMenuItemA.PerformClick())
            ' Page 3 is inverted: mostly black, fitted to the page keeping its proportions.
            Dim darkness As List(Of Double) = Printed(preview)
            ' The range 2 to 4 gives three pages, and darkness(1) is the inverted page 3.
            Assert.Equal(3, darkness.Count)
            Assert.InRange(darkness(1), 0.3, 0.9)
            ' Page 2 is the grey page, where 255 - y drops below half brightness from row 128.
            ' With its bar, about 40 of 160 rows are dark, and fitting the image into the page
            ' with white margins brings the fraction lower still.
            Assert.InRange(darkness(0), 0.01, 0.2)
            ' Printing a range must not move the current page.
            Assert.Contains("Page    3 of 7", user.Form.LabelInfo.Text)
            Print(user, "OK")
            user.Perform(Sub() user.Form.PrintCurrentPageToolStripMenuItem.PerformClick())
            ' Printing the current page draws only page 3, which is still inverted and therefore
            ' dark.
            Assert.Equal(1, Printed(preview).Count)
            Assert.InRange(Printed(preview)(0), 0.3, 0.9)
            ' Mono's print dialog refuses a range past the last page and asks again.
            Print(user, "OK", "5", "9")
            ' After the refused range, a window titled Print is answered with OK. Then the print
            ' dialog comes back and is cancelled.
            user.Answer("Print", "OK")
            Print(user, "Cancel")
            user.Perform(Sub() user.Form.PrintAllPagesToolStripMenuItem.PerformClick())
            ' Cancelling prints nothing, so the preview still holds the single page from the
            ' current-page print.
            Assert.Equal(1, Printed(preview).Count)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertsToAStandardAndAnEncryptedPdf()
        Dim standard As String = IO.Path.Combine(Pages.Folder, "standard.pdf")
        Dim encrypted As String = IO.Path.Combine(Pages.Folder, "encrypted.pdf")
        IO.File.Delete(standard)
        IO.File.Delete(encrypted)
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            ' Clicking ToolStripMenuItem90 is what leaves the first page turned in the PDF sizes
            ' checked below.
            user.Form.ToolStripMenuItem90.PerformClick()
            user.AnswerFile("TIFF-to-PDF Conversion", "Save", standard)
            user.Perform(Sub() user.Form.TIFF2PDFToolStripMenuItem.PerformClick())
            ' Picks the encrypted PDF type in the combo box that offers it. It then types the path
            ' into the combo box whose top lies closest to the "File name:" label.
            Dim choose = Sub(f As Form)
                             User.All(f).OfType(Of ComboBox).First(Function(c) c.Items.Contains("PDF Files (Encrypted) (*.pdf)")).SelectedItem = "PDF Files (Encrypted) (*.pdf)"
                             User.All(f).OfType(Of ComboBox).OrderBy(Function(c) Math.Abs(c.Top - User.All(f).First(Function(l) l.Text = "File name:").Top)).First().Text = encrypted
                         End Sub
            user.Answer("TIFF-to-PDF Conversion", "Save", choose)
            ' Cancelling the password dialog must leave no encrypted file.
            user.Answer("PDF Password", "Cancel")
            user.Perform(Sub() user.Form.TIFF2PDFToolStripMenuItem.PerformClick())
            Assert.False(IO.File.Exists(encrypted))
            user.Answer("TIFF-to-PDF Conversion", "Save", choose)
            ' The password goes into the first text box of the PDF Password dialog.
            user.Answer("PDF Password", "OK", Sub(f) User.All(f).OfType(Of TextBox).First().Text = "secret")
            user.Perform(Sub() user.Form.TIFF2PDFToolStripMenuItem.PerformClick())
            Assert.Contains("Page    1 of 7", user.Form.LabelInfo.Text)
        End Using
        Using pdf As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(standard, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            ' Points from pixels and resolution: 120 pixels at 100 dpi are 86.4 points; the first page is turned.
            Dim sizes = pdf.Pages.Cast(Of PdfSharp.Pdf.PdfPage).Select(Function(p) CInt(p.Width.Point * 10) & "x" & CInt(p.Height.Point * 10)).ToList()
            ' Sizes are in tenths of a point. Page 5, at 200 dpi, is 0.6 × 0.8 inch, which gives
            ' 432 × 576. Page 7, without resolution tags, is taken at 72 dpi, giving 1200 × 1600.
            ' The added 1700 × 2200 page at 200 dpi is 8.5 × 11 inches, giving 6120 × 7920.
            Assert.Equal({"1152x864", "864x1152", "864x1152", "864x1152", "432x576", "864x1152", "1200x1600", "6120x7920"}, sizes)
        End Using
        ' Opening the encrypted file without a password must throw. With the password it must open
        ' and show eight pages: the seven pages plus the added page.
        Assert.ThrowsAny(Of Exception)(Sub() PdfSharp.Pdf.IO.PdfReader.Open(encrypted, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import))
        Using pdf As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(encrypted, "secret", PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Assert.Equal(8, pdf.PageCount)
        End Using
    End Sub

    <Fact>
    Public Sub AppendsThePickedFilesInOrder()
        Dim seven As String = Pages.SevenPages()
        Dim target As String = IO.Path.Combine(Pages.Folder, "appended.tif")
        ' Each path is quoted, so the open dialog takes three files in this order: the seven-page
        ' file, page 5 and page 3.
        Dim names As String = """" & seven & """ """ & Pages.Folder & "/page5.tif"" """ & Pages.Folder & "/page3.tif"""
        Dim text As String = IO.Path.Combine(Pages.Folder, "notatiff.tif")
        IO.File.WriteAllText(text, "not a TIFF")
        IO.File.Delete(target)
        Using user As New User
            user.AnswerFile("Append Files", "Open", names & " """ & text & """")
            user.Answer("Append Files", "OK")
            user.Perform(Sub() user.Form.AppendFilesToolStripMenuItem.PerformClick())
            ' Adding a file that is not a TIFF is expected to bring a second Append Files window,
            ' answered with OK, after the open dialog.
            Assert.Equal({"DEMO Version", "Append Files", "Append Files"}, user.Seen)
            user.AnswerFile("Append Files", "Open", names)
            user.AnswerFile("Append Files To", "Save", target)
            user.Perform(Sub() user.Form.AppendFilesToolStripMenuItem.PerformClick())
        End Using
        ' The expected list is the seven pages, with the page that lacks resolution tags written
        ' at 72 x 72, then page 5, then page 3, then the 1700 x 2200 page at 200 dpi.
        Dim expected As List(Of String) = Pages.Describe(seven)
        expected(6) = expected(6).Replace("no resolution", "72 x 72")
        expected.AddRange(Pages.Describe(IO.Path.Combine(Pages.Folder, "page5.tif")))
        expected.AddRange(Pages.Describe(IO.Path.Combine(Pages.Folder, "page3.tif")))
        expected.Add("1700 x 2200, 1 bit, CCITT Group 4, 200 x 200")
        Assert.Equal(expected, Pages.Describe(target))
    End Sub

End Class

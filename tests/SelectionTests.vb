''' <summary>Redaction, border cleaning and deskew: what is drawn on the page and what follows it.</summary>
Public Class SelectionTests

    ''' <summary>Drags the mouse over the page from a to b, given in the page's pixels.</summary>
    Public Shared Sub Drag(ByVal user As User, ByVal a As PointF, ByVal b As PointF)
        Dim box As PictureBox = user.Form.PictureBox2
        ' sx and sy turn page pixels into pixels of the image the box shows. For example, an 850
        ' pixel page shown 425 wide gives sx = 0.5, so page x 40 becomes box x 20.
        Dim sx As Double = box.Image.Width / TIFF_FixIT.img.Width, sy As Double = box.Image.Height / TIFF_FixIT.img.Height
        ' The press, a single move and the release are raised through the box's protected On*
        ' methods, so the form sees one drag from a to b with no steps in between.
        User.Raise(box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, CInt(a.X * sx), CInt(a.Y * sy), 0))
        User.Raise(box, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, CInt(b.X * sx), CInt(b.Y * sy), 0))
        User.Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, CInt(b.X * sx), CInt(b.Y * sy), 0))
        ' DoEvents lets the form handle what the release started, such as opening the confirm
        ' menu, before the caller asserts on it.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Drags as Drag does and clicks Accept or Cancel on the menu that opens where the mouse was let
    ''' go: that menu waits for its click, so the click comes from another process.
    ''' </summary>
    Private Shared Sub DragAndChoose(ByVal user As User, ByVal a As PointF, ByVal b As PointF, ByVal accept As Boolean)
        Dim box As PictureBox = user.Form.PictureBox2
        Dim origin As Point = box.PointToScreen(Point.Empty)
        ' The release point in the box's own pixels, scaled the same way Drag scales b.
        Dim release As New Point(CInt(b.X * box.Image.Width / TIFF_FixIT.img.Width), CInt(b.Y * box.Image.Height / TIFF_FixIT.img.Height))
        ' The screen point where the menu is expected: the release point is moved by the box's
        ' screen origin, made relative to the form, raised 40 pixels, and mapped back to the
        ' screen through the form.
        Dim menu As Point = user.Form.PointToScreen(New Point(release.X + origin.X - user.Form.Left, release.Y + origin.Y - user.Form.Top - 40))
        ' xdotool sleeps a second before it moves and clicks, so its click lands after Drag has
        ' opened the blocking menu. It clicks 30 pixels right of the menu point and 12 down for
        ' Accept or 37 down for Cancel. The process is not waited for.
        Process.Start("xdotool", "sleep 1 mousemove " & menu.X + 30 & " " & menu.Y + If(accept, 12, 37) & " click 1").Dispose()
        ' Drag must come after Process.Start: the menu blocks here until the outside click
        ' arrives.
        Drag(user, a, b)
    End Sub

    <Fact>
    Public Sub RedactionsFillTheAcceptedRectangles()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            With user.Form
                ' Redactions are drawn on page 3, the third page of the saved file, index 2.
                user.Click(.Page3)
                .ButtonRedaction.PerformClick()
                ' Nothing is pending yet, so the undo-all item stays hidden.
                Assert.False(.UndoAllUnconfirmedRedactionsToolStripMenuItem.Visible)
                .ToolStripMenuItemBlack.PerformClick()
                Drag(user, New PointF(10, 50), New PointF(40, 70))
                Assert.True(.ContextMenuConfirmTripple.Visible)
                ' Pending redactions keep the page.
                user.Answer("Redactions", "OK")
                user.Perform(Sub() .ToolStripButtonPagesNext.PerformClick())
                Assert.Contains("Page    3 of 7", .LabelInfo.Text)
                ' Accept-and-continue keeps the first rectangle and lets a second one be drawn,
                ' which Cancel then drops.
                .AcceptContinueToolStripMenuItem.PerformClick()
                Drag(user, New PointF(50, 40), New PointF(80, 60))
                .CancelToolStripMenuItem.PerformClick()
                .ButtonRedaction.PerformClick()
                ' Accepted but unconfirmed rectangles now exist, so undo-all shows.
                Assert.True(.UndoAllUnconfirmedRedactionsToolStripMenuItem.Visible)
                .ToolStripMenuItemWhite.PerformClick()
                Drag(user, New PointF(70, 105), New PointF(100, 130))
                .AcceptCompleteToolStripMenuItem.PerformClick()
                .ToolStripButtonPagesNext.PerformClick()
                Assert.Contains("Page    4 of 7", .LabelInfo.Text)
            End With
            Using page As Bitmap = Pages.Picture(EditTests.SaveAll(user, "redacted.tif"), 2)
                ' Inside the black rectangle from 10,50 to 40,70.
                Assert.Equal(Color.Black.ToArgb(), page.GetPixel(25, 60).ToArgb())
                ' Inside the cancelled rectangle from 50,40 to 80,60, which must not be black.
                Assert.Equal(Color.White.ToArgb(), page.GetPixel(65, 50).ToArgb())
                Assert.Equal(Color.White.ToArgb(), page.GetPixel(85, 118).ToArgb())
                ' The point 110,135 lies outside every rectangle, so the page's own red must
                ' remain.
                Assert.Equal(Color.Red.ToArgb(), page.GetPixel(110, 135).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UndoingPendingRedactionsLeavesThePage()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            With user.Form
                .BlackToolStripMenuItem.PerformClick()
                Drag(user, New PointF(10, 50), New PointF(40, 70))
                .AcceptContinueToolStripMenuItem.PerformClick()
                Drag(user, New PointF(50, 50), New PointF(80, 70))
                ' Only the second rectangle is undone; the assertion pins the form's lastrect2
                ' field at 0.
                .UndoLastUnconfirmedRedactionToolStripMenuItem.PerformClick()
                Assert.Equal(0, user.Field("lastrect2"))
                ' Undoing all and then confirming leaves nothing to apply, so the first
                ' rectangle's area stays white in the image held in memory.
                .UndoAllUnconfirmedRedactionsToolStripMenuItem.PerformClick()
                .ConfirmUnconfirmedRedactionToolStripMenuItem.PerformClick()
                Assert.Equal(Color.White.ToArgb(), TIFF_FixIT.img.GetPixel(25, 60).ToArgb())
            End With
        End Using
    End Sub

    <Fact>
    Public Sub BorderCleaningWhitesOutTheBorders()
        Using user As New User
            OpenTests.OpenFile(user, Framed())
            With user.Form
                .ButtonBorders.PerformClick()
                .ToolStripMenuItemWhiteBorders.PerformClick()
                ' The 110 to 170 selection holds the block at 120 to 160. Cancel must leave it
                ' black.
                DragAndChoose(user, New PointF(110, 110), New PointF(170, 170), False)
                Assert.Equal(Color.Black.ToArgb(), TIFF_FixIT.img.GetPixel(140, 140).ToArgb())
                .WhiteoutSelectedBorderAreaToolStripMenuItem.PerformClick()
                ' The same selection with Accept whites the block out.
                DragAndChoose(user, New PointF(110, 110), New PointF(170, 170), True)
                Assert.Equal(Color.White.ToArgb(), TIFF_FixIT.img.GetPixel(140, 140).ToArgb())
                .ToolStripMenuItemWhiteFlood.PerformClick()
            End With
            Using page As Bitmap = Pages.Picture(EditTests.SaveAll(user, "cleaned.tif"), 0)
                ' Every pixel of the top row, bottom row, left column and right column of the 850
                ' by 200 page.
                Dim edges = Enumerable.Range(0, 850).Select(Function(x) New Point(x, 0)).Concat(Enumerable.Range(0, 850).Select(Function(x) New Point(x, 199))).
                                Concat(Enumerable.Range(0, 200).Select(Function(y) New Point(0, y))).Concat(Enumerable.Range(0, 200).Select(Function(y) New Point(849, y)))
                Assert.Empty(edges.Where(Function(e) page.GetPixel(e.X, e.Y).ToArgb() <> Color.White.ToArgb()))
                ' The block at 60 to 100 does not touch the frame, so flooding the border leaves
                ' it black.
                Assert.Equal(Color.Black.ToArgb(), page.GetPixel(80, 80).ToArgb())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A drag of more than 7 pixels each way is a selection and a click is none, wherever the picture
    ''' sits on the screen: the drags are as long as the picture's distance from the screen's top or
    ''' left edge, less 4.
    ''' </summary>
    <Fact>
    Public Sub DragsSelectAndClicksDoNot()
        Using user As New User
            OpenTests.OpenFile(user, Framed())
            With user.Form
                .ToolStripButtonFit.PerformClick()
                Dim origin As Point = .PictureBox2.PointToScreen(Point.Empty)
                ' Page pixels per displayed pixel, the inverse of the scale Drag applies. A length
                ' times scale comes back out of Drag as that many displayed pixels.
                Dim scale As Single = CSng(TIFF_FixIT.img.Width / .PictureBox2.Image.Width)
                ' One drag is 20 wide and as tall as the box's screen y less 4; the other is the
                ' reverse. With the box at screen x 300, the second drag is 296 displayed pixels
                ' wide.
                For Each length As Size In {New Size(20, origin.Y - 4), New Size(origin.X - 4, 20)}
                    .ToolStripMenuItemBlack.PerformClick()
                    Drag(user, New PointF(2, 2), New PointF(2 + length.Width * scale, 2 + length.Height * scale))
                    Assert.True(.ContextMenuConfirmTripple.Visible)
                    ' The menu is closed so that the click that follows starts from no selection.
                    .ContextMenuConfirmTripple.Close()
                    .ToolStripMenuItemBlack.PerformClick()
                    ' A click at 5,5 is no drag: no menu opens and the cursor goes back to the
                    ' default.
                    user.Click(.PictureBox2)
                    Assert.False(.ContextMenuConfirmTripple.Visible)
                    Assert.Equal(Cursors.Default, .PictureBox2.Cursor)
                Next
                Assert.Equal(1, user.Field("lastrect2"))
            End With
        End Using
    End Sub

    ''' <summary>
    ''' An 850 pixel wide page in a black frame, with a black block inside it at 60 to 100 and one at
    ''' 120 to 160. A row of 850 pixels ends in part of a byte.
    ''' </summary>
    Public Shared Function Framed() As String
        ' At one bit per pixel, a row of 850 pixels fills 106 bytes and 2 bits.
        Return Pages.Drawn("framed", 850, 200, Sub(g)
                                                   ' Black over the whole page and then white inside it
                                                   ' leaves a 20 pixel black frame.
                                                   g.FillRectangle(Brushes.Black, 0, 0, 850, 200)
                                                   g.FillRectangle(Brushes.White, 20, 20, 810, 160)
                                                   g.FillRectangle(Brushes.Black, 60, 60, 40, 40)
                                                   g.FillRectangle(Brushes.Black, 120, 120, 40, 40)
                                               End Sub)
    End Function

    ''' <summary>Four lines turned 3 degrees clockwise.</summary>
    Public Shared Function Skewed() As String
        Return Pages.Drawn("skewed", 400, 300, Sub(g)
                                                   For y As Integer = 60 To 240 Step 60
                                                       ' Each line drops 360 × tan 3°, about 18.9 pixels,
                                                       ' over its 360 pixel run. The lines start at y 60,
                                                       ' 120, 180 and 240.
                                                       g.DrawLine(New Pen(Color.Black, 3), 20, y, 380, y + CSng(360 * Math.Tan(3 * Math.PI / 180)))
                                                   Next
                                               End Sub)
    End Function

    ''' <summary>How far the first line's top falls from x = 60 to x = 340 of a saved page, in pixels.</summary>
    Public Shared Function Fall(ByVal user As User, Optional ByVal index As Integer = 0) As Integer
        Using page As Bitmap = Pages.Picture(EditTests.SaveAll(user, "deskewed.tif"), index)
            ' top(x) is the first row from 0 at column x whose brightness is under 0.5. First
            ' throws if the column has no dark pixel.
            Dim top = Function(x As Integer) Enumerable.Range(0, 300).First(Function(y) page.GetPixel(x, y).GetBrightness() < 0.5)
            ' On the skewed page this is about 280 × tan 3°, or 14.7 pixels; on a level page it is
            ' near 0.
            Return top(340) - top(60)
        End Using
    End Function

    <Fact>
    Public Sub DeskewLevelsTheLines()
        ' About 17.8 pixels, so the drag from x 40 to x 380 runs along the first line's slope.
        Dim rise As Single = CSng(340 * Math.Tan(3 * Math.PI / 180))
        Using user As New User
            OpenTests.OpenFile(user, Skewed())
            user.Form.ButtonDeskew.PerformClick()
            user.Form.ToolStripMenuItemManual.PerformClick()
            ' Cancelling the manual deskew leaves the skew in place, so the fall stays at 13 to
            ' 16.
            DragAndChoose(user, New PointF(40, 60), New PointF(380, 60 + rise), False)
            Assert.InRange(Fall(user), 13, 16)
            user.Form.ManualToolStripMenuItem.PerformClick()
            DragAndChoose(user, New PointF(40, 60), New PointF(380, 60 + rise), True)
            Assert.InRange(Fall(user), -2, 2)
            ' Restore brings the skewed page back, so the automatic deskew starts from the same
            ' tilt.
            user.Form.ButtonRestore.PerformClick()
            user.Form.ToolStripMenuItemAuto.PerformClick()
            Assert.InRange(Fall(user), -2, 2)
            ' A level page is left as it is.
            user.Field("pagechanged") = False
            user.Form.AutomaticToolStripMenuItem.PerformClick()
            Assert.False(user.Field("pagechanged"))
        End Using
    End Sub

End Class

''' <summary>View modes and zoom, page navigation, the File menu, Close and the Help menu.</summary>
Public Class ViewTests

    Private Const Key As String = "Software\Daldanor Inc\TIFF FixIT"

    <Fact>
    Public Sub ViewModesAndZoom()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            With user.Form
                ' Page 5 is at 200 dpi: a page at 100 dpi or less narrower than the window shows at its pixel size.
                user.Click(.Page5)
                .SizetoWidthToolStripMenuItem.PerformClick()
                Assert.Equal("Size-to-Width", .ToolStripStatusLabelSize.Text)
                Assert.Equal(.Panel1.Width - 22, .PictureBox2.Width)
                .ToolStripButtonFit.PerformClick()
                Assert.Equal("Size-to-Fit", .ToolStripStatusLabelSize.Text)
                Assert.True(.SizetoFitToolStripMenuItem.Checked And Not .SizetoWidthToolStripMenuItem.Checked)
                Assert.InRange(.PictureBox2.Height, .Panel1.Height - 4, .Panel1.Height)
                .ActualSizeToolStripMenuItem.PerformClick()
                Assert.Equal("Actual Size", .ToolStripStatusLabelSize.Text)
                ' 120 pixels at 200 dpi at a scale of 1, less the 2 the box keeps.
                Assert.Equal(58, .PictureBox2.Width)
                Dim shown As Image = .PictureBox2.Image
                .ToolStripButtonZoomin.PerformClick()
                Assert.Equal(73, .PictureBox2.Width)
                Assert.Equal("zoom", .ToolStripStatusLabelSize.Text)
                ' The picture shown before the step is released: a released image has no size.
                Assert.Throws(Of ArgumentException)(Function() shown.Width)
                .ZoomOutToolStripMenuItem.PerformClick()
                Assert.Equal(58, .PictureBox2.Width)
                ' A resize lays the page's panel out at once, not only at the timer's next tick.
                .Width -= 100
                Assert.Equal(.Width - 315 - 16, .Panel1.Width)
            End With
        End Using
    End Sub

    ''' <summary>Where a control shows on the screen.</summary>
    Private Shared Function OnScreen(ByVal c As Control) As Rectangle
        Return c.Parent.RectangleToScreen(c.Bounds)
    End Function

    ''' <summary>
    ''' Under Mono too the window shows as designed: the side buttons and Page Information beside
    ''' the page in every view, and the strip's x inside the strip, where a mouse click hides it.
    ''' </summary>
    <Fact>
    Public Sub SideControlsShowBesideThePage()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            With user.Form
                For Each view As ToolStripMenuItem In { .ActualSizeToolStripMenuItem, .SizetoFitToolStripMenuItem, .SizetoWidthToolStripMenuItem}
                    view.PerformClick()
                    For Each side As Control In .PanelOptions.Controls.Cast(Of Control).Concat({ .GroupBox1})
                        Assert.True(OnScreen(side).Right <= OnScreen(.Panel1).Left, side.Text & " under the page")
                    Next
                    Assert.InRange(.LabelInfo.Right, 0, .GroupBox1.Width)
                Next
                Dim x As Rectangle = OnScreen(.ButtonCloseThumbs)
                Assert.True(OnScreen(.GroupBoxThumbnails).Contains(x))
                Pages.Run("xdotool", "mousemove " & x.X + x.Width \ 2 & " " & x.Y + x.Height \ 2 & " click 1")
                Dim until As Date = Now.AddSeconds(20)
                Do While .GroupBoxThumbnails.Visible And Now < until
                    Application.DoEvents()
                Loop
                Assert.False(.GroupBoxThumbnails.Visible)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub NavigationControlsShowTheirPages()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            With user.Form
                Assert.False(.ToolStripButtonPagesPrior.Enabled)
                .ToolStripButtonPagesNext.PerformClick()
                Assert.Contains("Page    2 of 7", .LabelInfo.Text)
                .LastPageToolStripMenuItem.PerformClick()
                Assert.Contains("Page    7 of 7", .LabelInfo.Text)
                Assert.False(.ToolStripButtonPagesNext.Enabled)
                ' Past the last page nothing changes.
                .NextPageToolStripMenuItem1.PerformClick()
                Assert.Contains("Page    7 of 7", .LabelInfo.Text)
                .PreviousPageToolStripMenuItem.PerformClick()
                Assert.Contains("Page    6 of 7", .LabelInfo.Text)
                .ToolStripButtonPagesFirst.PerformClick()
                Assert.Contains("Page    1 of 7", .LabelInfo.Text)
                .ListBox1.SelectedIndex = 3
                User.Raise(.ListBox1, "OnClick", EventArgs.Empty)
                Assert.Contains("Page    4 of 7", .LabelInfo.Text)
                user.Click(.Page2, MouseButtons.Right)
                Assert.Contains("Page    2 of 7", .LabelInfo.Text)
                Assert.True(.ContextMenuStripThumbnails.Visible)
                .ContextMenuStripThumbnails.Close()
            End With
        End Using
    End Sub

    <Fact>
    Public Sub SelectPageAsksThePage()
        Using user As New User
            OpenTests.OpenFile(user, Pages.SevenPages())
            For Each answer As String In {"5 OK", "9 OK", "0 OK", "2 Cancel"}
                user.Answer("Select Page", answer.Split(" "c)(1), Sub(f) CType(f, TIFF_FixIT.FormPages).TextBoxPage.Text = answer.Split(" "c)(0))
                user.Perform(Sub() user.Form.ToolStripButtonPagesSelect.PerformClick())
                Assert.Contains("Page    5 of 7", user.Form.LabelInfo.Text)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Presses a key as the keyboard does in the program. The tests run the window with DoEvents,
    ''' which under Mono hands no key to the menus' shortcuts, so the key goes where the program's
    ''' own message loop sends it.
    ''' </summary>
    Private Shared Sub Press(ByVal user As User, ByVal key As Keys)
        Dim args() As Object = {Message.Create(user.Form.Handle, &H100, CType(key And Keys.KeyCode, IntPtr), IntPtr.Zero), key}
        GetType(Form).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(user.Form, args)
    End Sub

    ''' <summary>
    ''' Saving, printing and converting need an open file: greyed without one, and their keys do
    ''' nothing either. Ctrl+O, pressed after them, still opens.
    ''' </summary>
    <Fact>
    Public Sub FileMenuNeedsAnOpenFile()
        Using user As New User
            user.Answer("Open File", "Cancel")
            user.Perform(Sub()
                             For Each key As Keys In {Keys.Control Or Keys.P, Keys.Control Or Keys.S, Keys.Control Or Keys.O}
                                 Press(user, key)
                             Next
                         End Sub)
            Assert.Equal({"DEMO Version", "Open File"}, user.Seen)
            user.Form.FileToolStripMenuItem.PerformClick()
            Assert.False(user.Form.SaveAsToolStripMenuItem.Enabled Or user.Form.TIFF2PDFToolStripMenuItem.Enabled)
            OpenTests.OpenFile(user, Pages.SevenPages())
            user.Form.FileToolStripMenuItem.PerformClick()
            Assert.True(user.Form.SaveAsToolStripMenuItem.Enabled And user.Form.PrintToolStripMenuItemA.Enabled)
            user.Form.FileToolStripMenuItem.HideDropDown()
        End Using
    End Sub

    <Fact>
    Public Sub CloseKeepsTheDisplayMode()
        Try
            Using user As New User
                OpenTests.OpenFile(user, Pages.SevenPages())
                user.Form.SizetoWidthToolStripMenuItem.PerformClick()
                user.Form.CloseToolStripMenuItem.PerformClick()
                Assert.False(user.Form.Visible)
            End Using
            Using user As New User
                Assert.True(user.Form.SizetoWidthToolStripMenuItem.Checked)
                Assert.Equal("Size-to-Width", user.Form.ToolStripStatusLabelSize.Text)
            End Using
        Finally
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Key).DeleteValue("SizeMode", False)
        End Try
    End Sub

    <Fact>
    Public Sub AboutAndHelpShowTheirText()
        Using user As New User
            user.Answer("About TIFF FixIT ", "OK")
            user.Perform(Sub() user.Form.AboutToolStripMenuItem.PerformClick())
            user.Answer("Help", "OK")
            user.Perform(Sub() user.Form.HelpToolStripMenuItem1.PerformClick())
            Assert.Equal({"DEMO Version", "About TIFF FixIT ", "Help"}, user.Seen)
        End Using
    End Sub

    ''' <summary>No valid code exists here: a wrong code and a short one both leave demo mode on.</summary>
    <Fact>
    Public Sub RegisterRefusesAWrongCode()
        Using user As New User
            For Each code As String In {"ABCDEFGH1234567890123456", "SHORT"}
                user.Answer("Register", "OK", Sub(f) User.All(f).OfType(Of TextBox)().First().Text = code)
                If code.Length > 12 Then user.Answer("Error", "OK")
                user.Perform(Sub() user.Form.RegisterToolStripMenuItem.PerformClick())
                Assert.True(TIFF_FixIT.demoversion)
                Assert.True(user.Form.RegisterToolStripMenuItem.Enabled)
                Assert.Equal("", Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Key).GetValue("Lic", ""))
            Next
            Assert.Equal({"DEMO Version", "Register", "Error", "Register"}, user.Seen)
        End Using
    End Sub

End Class

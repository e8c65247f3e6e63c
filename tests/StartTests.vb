''' <summary>Starting the program: its window, the demo notice, the stored display mode, the temp
''' folder check and a file named on the command line.</summary>
Public Class StartTests

    ''' <summary>
    ''' Registry key under HKEY_CURRENT_USER where tests plant settings that the form reads at
    ''' start. Each test removes its value in Finally so later tests start without it.
    ''' </summary>
    Private Const Key As String = "Software\Daldanor Inc\TIFF FixIT"

    <Fact>
    Public Sub StartShowsWindowDemoNoticeAndStoredDisplayMode()
        ' Written before User builds the form, so the form's load reads it.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Key).SetValue("SizeMode", "size_width")
        Try
            Using user As New User
                With user.Form
                    ' Only the demo notice was answered; any other window at start would show up
                    ' here as unexpected.
                    Assert.Equal({"DEMO Version"}, user.Seen)
                    Assert.True(.Visible)
                    Assert.True(.MenuStrip1.Visible And .ToolStrip1.Visible And .PanelOptions.Visible)
                    Assert.True(.SizetoWidthToolStripMenuItem.Checked)
                    Assert.Equal("Size-to-Width", .ToolStripStatusLabelSize.Text)
                    Assert.True(.RegisterToolStripMenuItem.Enabled)
                End With
            End Using
        Finally
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Key).DeleteValue("SizeMode")
        End Try
    End Sub

    ''' <summary>
    ''' Demo mode holds whatever is stored: with a setting that cannot be read, the DEMO notice
    ''' shows and a saved file ends with the DEMO page.
    ''' </summary>
    <Fact>
    Public Sub DemoModeHoldsWhateverIsStored()
        ' A value that cannot be read as a position.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Key).SetValue("AnnotationPosition", "x")
        Try
            Using user As New User
                Assert.Equal({"DEMO Version"}, user.Seen)
                OpenTests.OpenFile(user, Pages.SevenPages())
                ' Even with the bad setting, the last page of the saved file must match the demo
                ' page.
                Assert.Equal(SaveTests.DemoPage, Pages.Describe(EditTests.SaveAll(user, "demo.tif")).Last())
            End Using
        Finally
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Key).DeleteValue("AnnotationPosition")
        End Try
    End Sub

    ''' <summary>Starts the program itself, as ./run.sh does.</summary>
    Private Shared Function Start(ByVal arguments As String, ByVal config As String) As Process
        Dim exe As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StartTests).Assembly.Location), "TIFFFixIT.exe")
        ' The quotes keep a path with spaces as one argument. UseShellExecute must be False for
        ' EnvironmentVariables to apply.
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.UseShellExecute = False}
        ' XDG_CONFIG_HOME points at a folder of the test's own; the leftover test plants a file
        ' under it.
        info.EnvironmentVariables("XDG_CONFIG_HOME") = config
        Return Process.Start(info)
    End Function

    ''' <summary>
    ''' Answers a window of the program with Return, as a user at the keyboard does: again
    ''' while the window is still there.
    ''' </summary>
    Private Shared Sub PressReturn(ByVal title As String)
        ' The ^ and $ make xdotool match the whole title only.
        Dim search As String = "--name ""^" & title & "$"""
        ' Waits until the window exists; timeout ends the blocking --sync search after 20 seconds.
        Pages.Run("timeout", "20 xdotool search --sync " & search)
        ' At most 20 rounds a second apart, returning as soon as no window with that title
        ' remains.
        For i As Integer = 1 To 20
            Threading.Thread.Sleep(1000)
            Dim window As String = Pages.Run("xdotool", "search " & search).Trim()
            If window = "" Then Exit Sub
            ' The search lists window ids one per line; the last one is activated and sent Return.
            Pages.Run("timeout", "10 xdotool windowactivate --sync " & window.Split(CChar(vbLf)).Last() & " key Return")
        Next
    End Sub

    <Fact>
    Public Sub LeftoverFileInTempFolderStopsTheStart()
        Dim config As String = IO.Path.Combine(Pages.Folder, "leftover")
        IO.Directory.CreateDirectory(IO.Path.Combine(config, "TIFFfixit"))
        ' An empty file in the temp folder under the test's config folder.
        IO.File.WriteAllText(IO.Path.Combine(config, "TIFFfixit", "left.txt"), "")
        Using program As Process = Start("", config)
            PressReturn("DEMO Version")
            Assert.False(program.HasExited)
            ' The Error window that the leftover file brings up is answered, and the program must
            ' then end within 20 seconds.
            PressReturn("Error")
            Assert.True(program.WaitForExit(20000))
        End Using
    End Sub

    <Fact>
    Public Sub FileOnTheCommandLineOpens()
        Dim file As String = IO.Path.Combine(Pages.Folder, "red.tif")
        IO.Directory.CreateDirectory(Pages.Folder)
        Using red As New Bitmap(200, 300)
            Graphics.FromImage(red).Clear(Color.Red)
            red.Save(file, Imaging.ImageFormat.Tiff)
        End Using
        Using program As Process = Start(file, IO.Path.Combine(Pages.Folder, "commandline"))
            Try
                PressReturn("DEMO Version")
                Dim shown As Integer
                ' At most 40 looks half a second apart, or about 20 seconds.
                For i As Integer = 1 To 40
                    Threading.Thread.Sleep(500)
                    Using screen As New Bitmap(1280, 1024)
                        Graphics.FromImage(screen).CopyFromScreen(0, 0, 0, 0, screen.Size)
                        ' A 128 by 128 grid sampled every 10 pixels across and 8 down covers 1270
                        ' by 1016 of the screen. Only exact red counts. At its pixel size, the 200
                        ' by 300 page would cover about 20 by 37 samples.
                        shown = Enumerable.Range(0, 128 * 128).Count(Function(n) screen.GetPixel((n Mod 128) * 10, (n \ 128) * 8).ToArgb() = Color.Red.ToArgb())
                    End Using
                    If shown > 100 Then Exit For
                Next
                Assert.True(shown > 100)
            Finally
                ' The program never exits by itself here, so it is killed even when the assertion
                ' fails.
                program.Kill()
            End Try
        End Using
    End Sub

End Class

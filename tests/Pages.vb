''' <summary>
''' Makes the TIFF files the tests open, with libtiff's own tools, and reads saved files back.
''' </summary>
Public Module Pages

    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tifffixit-tests")

    ''' <summary>
    ''' Seven pages of 120 x 160 pixels: 1-bit G4, 8-bit grey LZW, 24-bit uncompressed, 1-bit G3,
    ''' 1-bit uncompressed at 200 dpi, 24-bit PackBits, and a 1-bit G4 page with no resolution
    ''' tags. Page n has a black bar n * 10 pixels from the top.
    ''' </summary>
    Public Function SevenPages() As String
        Dim target As String = IO.Path.Combine(Folder, "seven.tif")
        If IO.File.Exists(target) Then Return target
        IO.Directory.CreateDirectory(Folder)
        Dim kinds() As String = {"P4 g4 100", "P5 lzw 100", "P6 none 100", "P4 g3 100", "P4 none 200", "P6 packbits 100", "P4 g4 0"}
        Dim files As New List(Of String)
        For n As Integer = 1 To 7
            Dim kind() As String = kinds(n - 1).Split(" "c)
            Dim pnm As String = IO.Path.Combine(Folder, "page" & n & ".pnm")
            Dim tif As String = IO.Path.Combine(Folder, "page" & n & ".tif")
            WritePnm(pnm, kind(0), n)
            Run("ppm2tiff", "-c " & kind(1) & If(kind(2) = "0", "", " -R " & kind(2)) & " " & pnm & " " & tif)
            files.Add(tif)
        Next
        Run("tiffcp", String.Join(" ", files) & " " & target)
        Return target
    End Function

    ''' <summary>A 120 x 160 page: white, with a black bar at row n * 10 and, in colour, a red block.</summary>
    Private Sub WritePnm(ByVal path As String, ByVal magic As String, ByVal n As Integer)
        Const w As Integer = 120, h As Integer = 160
        Dim data As New List(Of Byte)(Text.Encoding.ASCII.GetBytes(magic & vbLf & w & " " & h & vbLf & If(magic = "P4", "", "255" & vbLf)))
        For y As Integer = 0 To h - 1
            Dim dark As Boolean = y >= n * 10 And y < n * 10 + 8
            If magic = "P4" Then
                For x As Integer = 0 To w \ 8 - 1
                    data.Add(If(dark, CByte(255), CByte(0)))
                Next
            Else
                For x As Integer = 0 To w - 1
                    Dim red As Boolean = magic = "P6" And x >= 60 And y >= 100 And y < 140
                    Dim v As Byte = If(dark, CByte(0), If(magic = "P5", CByte(255 - y), CByte(255)))
                    If magic = "P5" Then
                        data.Add(v)
                    Else
                        data.AddRange(If(red, New Byte() {255, 0, 0}, New Byte() {v, v, v}))
                    End If
                Next
            End If
        Next
        IO.File.WriteAllBytes(path, data.ToArray())
    End Sub

    Public Function Run(ByVal program As String, ByVal arguments As String) As String
        Dim info As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ''' <summary>Each page of a TIFF file as tiffinfo lists it: "width x height, bits, compression, resolution".</summary>
    Public Function Describe(ByVal file As String) As List(Of String)
        Dim list As New List(Of String)
        For Each page As String In Run("tiffinfo", file).Split(New String() {"TIFF Directory"}, StringSplitOptions.RemoveEmptyEntries).Skip(1)
            Dim size = Text.RegularExpressions.Regex.Match(page, "Image Width: (\d+) Image Length: (\d+)")
            Dim bits = Text.RegularExpressions.Regex.Match(page, "Bits/Sample: (\d+)")
            Dim samples = Text.RegularExpressions.Regex.Match(page, "Samples/Pixel: (\d+)")
            Dim cmp = Text.RegularExpressions.Regex.Match(page, "Compression Scheme: ([^\r\n]+)")
            Dim res = Text.RegularExpressions.Regex.Match(page, "Resolution: (\d+), (\d+)")
            list.Add(size.Groups(1).Value & " x " & size.Groups(2).Value & ", " &
                     CInt(bits.Groups(1).Value) * If(samples.Success, CInt(samples.Groups(1).Value), 1) & " bit, " &
                     cmp.Groups(1).Value & ", " & If(res.Success, res.Groups(1).Value & " x " & res.Groups(2).Value, "no resolution"))
        Next
        Return list
    End Function

    ''' <summary>The page as a bitmap, read with GDI+.</summary>
    Public Function Picture(ByVal file As String, ByVal page As Integer) As Bitmap
        Using all As Image = Image.FromFile(file)
            all.SelectActiveFrame(Imaging.FrameDimension.Page, page)
            Return New Bitmap(all)
        End Using
    End Function

    ''' <summary>A one-page 1-bit G4 file of what draw draws on a white page.</summary>
    Public Function Drawn(ByVal name As String, ByVal w As Integer, ByVal h As Integer, ByVal draw As Action(Of Graphics), Optional ByVal dpi As Integer = 100) As String
        Dim target As String = IO.Path.Combine(Folder, name & ".tif")
        Dim pnm As String = IO.Path.Combine(Folder, name & ".pnm")
        IO.Directory.CreateDirectory(Folder)
        Using page As New Bitmap(w, h), g As Graphics = Graphics.FromImage(page)
            g.Clear(Color.White)
            draw(g)
            Dim data As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("P4" & vbLf & w & " " & h & vbLf))
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1 Step 8
                    Dim b As Integer = 0
                    For k As Integer = 0 To 7
                        If x + k < w AndAlso page.GetPixel(x + k, y).GetBrightness() < 0.5 Then b = b Or (&H80 >> k)
                    Next
                    data.Add(CByte(b))
                Next
            Next
            IO.File.WriteAllBytes(pnm, data.ToArray())
        End Using
        IO.File.Delete(target)
        Run("ppm2tiff", "-c g4 -R " & dpi & " " & pnm & " " & target)
        Return target
    End Function

End Module

Option Strict Off
Option Explicit On
Imports O2S.Components.PDFRender4NET
Imports O2S.Components.PDF4NET.Graphic2D.Geometry
Module victor
Structure TiffData
    Dim ByteOrder As Integer
    Dim width As Integer
    Dim length As Integer
    Dim BitsPSample As Integer
    Dim comp As Integer
    Dim SamplesPPixel As Integer
    Dim PhotoInt As Integer
    Dim PlanarCfg As Integer
    Dim vbitcount As Integer
End Structure
Structure imgdes
    Dim ibuff As IntPtr
    Dim stx As Integer
    Dim sty As Integer
    Dim endx As Integer
    Dim endy As Integer
    Dim buffwidth As Integer
    Dim palette As Integer
    Dim colors As Integer
    Dim imgtype As Integer
    Dim bmh As Integer
    Dim hBitmap As IntPtr
End Structure
Structure TiffDataEx
    Dim ByteOrder As Integer
    Dim width As Integer
    Dim length As Integer
    Dim BitsPSample As Integer
    Dim comp As Integer
    Dim SamplesPPixel As Integer
    Dim PhotoInt As Integer
    Dim PlanarCfg As Integer
    Dim vbitcount As Integer
    Dim xres As Integer
    Dim yres As Integer
    Dim resunit As Integer
    Dim fillorder As Integer
    Dim rowsperstrip As Integer
    Dim orientation As Integer
    Dim IFDofs As Integer
End Structure
Declare Function mirrorimage Lib "Tifftek2.dll" ( ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function rotate Lib "Tifftek2.dll" (angle As Double, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function savegif Lib "Tifftek2.dll" (filename As String, ByRef srcimg As imgdes) As Integer
Declare Function flipimage Lib "Tifftek2.dll" ( ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function tiffinfopagebyindex Lib "Tifftek2.dll" (filename As String, ByRef tdat As TiffData, ByVal pageIndex As Integer) As Integer
Declare Function negative Lib "Tifftek2.dll" ( ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function tiffinfopagebyindexex Lib "Tifftek2.dll" (filename As String, ByRef tinfo As TiffDataEx, ByVal pageIndex As Integer) As Integer
Declare Function savetifpage Lib "Tifftek2.dll" (filename As String, ByRef srcimg As imgdes, ByVal cmp As Integer,  ByVal page As Integer) As Integer
Declare Function tiffgetxyresolutionpagebyindex Lib "Tifftek2.dll" (filename As String, ByRef xres As Integer, ByRef yres As Integer, ByRef resunit As Integer, ByVal targetpage As Integer) As Integer
Declare Sub tiffsetxyresolution Lib "Tifftek2.dll" (ByVal xres As Integer, ByVal yres As Integer, ByVal resunit As Integer)
Declare Function allocimage Lib "Tifftek2.dll" ( ByRef image As imgdes, wid As Integer, leng As Integer, BPPixel As Integer) As Integer
Declare Function colortogray Lib "Tifftek2.dll" ( ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function convert8bitto1bit Lib "Tifftek2.dll" (ByVal mode As Integer, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function convertrgbtopal Lib "Tifftek2.dll" (ByVal palcolors As Integer, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Sub freeimage Lib "Tifftek2.dll" (ByRef image As imgdes)
Declare Function loadtifpagebyindex Lib "Tifftek2.dll" (filename As String, ByRef resimg As imgdes, ByVal pageIndex As Integer) As Integer
Declare Function tiffgetpageinfo Lib "Tifftek2.dll" (filename As String, ByRef totalpages As Integer, ByRef pagearray As Integer, ByVal arrayelems As Integer) As Integer

Public vimage As imgdes
Public vimage2 As imgdes
Public vimage3 As imgdes

Public vimage_demo As imgdes

Declare Sub CopyData Lib "kernel32" Alias "RtlMoveMemory" (ByVal des As IntPtr, ByVal src As IntPtr, ByVal cnt As Integer)
Declare Function blur Lib "Tifftek2.dll" ( ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function savetif Lib "Tifftek2.dll" (filename As String, ByRef srcimg As imgdes, ByVal cmp As Integer) As Integer
Declare Function rotate90 Lib "tifftek2.DLL" (ByVal direction As Integer, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function zeroimage Lib "tifftek2.DLL" (ByVal level As Integer, ByRef image As imgdes) As Integer
Declare Function copyimage Lib "tifftek2.DLL" ( ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
Declare Function resizeex Lib "tifftek2.DLL" ( ByRef srcimg As imgdes, ByRef resimg As imgdes, ByVal mode As Integer) As Integer
Declare Function rotateex Lib "tifftek2.DLL" (angle As Double, ByRef srcimg As imgdes, ByRef resimg As imgdes, mode As Integer) As Integer
End Module

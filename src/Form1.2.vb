Imports O2S.Components.PDFRender4NET
Imports Vintasoft.Barcode
Imports Vintasoft.Imaging
Imports Vintasoft.Imaging.Codecs.Encoders
Imports Vintasoft.Imaging.Codecs.Decoders
Imports Vintasoft.Imaging.Drawing
Imports Vintasoft.Imaging.ImageProcessing.BwFilters
Imports Vintasoft.Imaging.Printing
Imports Vintasoft.Imaging.Utils
Imports Vintasoft.Imaging.Wia
Imports System.Net.Sockets

Imports System.Threading
Imports System.Printing
Imports System.Windows.Forms
Imports System.Deployment
Imports System.Deployment.Application

''' <summary>
''' The form allows you to view and edit TIFF files
''' </summary>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent has to run first: until it does, every WithEvents control field below is
    ''' Nothing, and their Handles-bound events are not wired.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger steps over this method, since it is marked as non-user code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from the finalizer. The
        ' components container is Nothing when the designer added none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the window handle is always released.
        MyBase.Dispose(disposing)
    End Sub

#Region "Zoom"


    ''' <summary>
    ''' Display mode "scale to window"
    ''' </summary>
    ''' <remarks></remarks>
    Private displaysize As String = "size_fit"
#End Region

    ''' <summary>
    ''' A VB array bound is inclusive, so this holds 33001 slots with indices 0 to 33000. A page
    ''' index above 33000 has no thumbnail slot.
    ''' </summary>
    Private thumbs As Bitmap() = New Bitmap(33000) {}
    Private thumbsenabled As Boolean = True

    Private MouseUpMethod As String = ""



    ''' <summary>
    ''' This has the same inclusive bound as thumbs, giving 33001 entries with indices 0 to 33000.
    ''' </summary>
    Public props As ModuleGlobal.Properties() = New ModuleGlobal.Properties(33000) {}



    Dim statbar As Integer = 22

    Dim pagechanged As Boolean = False

#Region "Globals"

    ''' <summary>
    ''' This has an inclusive bound of 999, so it holds 1000 rectangles with indices 0 to 999.
    ''' </summary>
    Dim rect2(999) As Rectangle
    ''' <summary>
    ''' -1 lies below every valid rect2 index, so it can stand for "no rectangle stored yet".
    ''' </summary>
    Dim lastrect2 As Integer = -1

    Dim startdir As String

    Dim printcounter As Integer = 0
    Dim stopvar As Boolean = False

    Public startfile As String = ""

#End Region

End Class

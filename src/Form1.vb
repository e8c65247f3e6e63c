Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic
Imports O2S.Components.PDFRender4NET
Imports O2S.Components.PDF4NET
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Security
Imports System.Security.Permissions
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
    ''' InitializeComponent creates the controls and assigns them to the WithEvents fields below,
    ''' which stay Nothing until it runs, so any setup that touches those controls has to come after
    ''' this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger treat this override as non-user code, so stepping
    ''' passes over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is False when the call comes from the finalizer, where managed
        ' objects must not be touched, and components is Nothing when no designer component was
        ' registered in the container; either case skips the call, which avoids a
        ' NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not the container was disposed, so the base Form always releases its
        ' window handle and other resources.
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses, and Friend
    ''' makes the fields reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Page1 As System.Windows.Forms.PictureBox
    Friend WithEvents Page2 As System.Windows.Forms.PictureBox
    Friend WithEvents Page3 As System.Windows.Forms.PictureBox
    Friend WithEvents Page4 As System.Windows.Forms.PictureBox
    Friend WithEvents Page5 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBoxThumbnails As System.Windows.Forms.GroupBox
    Friend WithEvents TextUtility As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents marker2 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar3 As System.Windows.Forms.VScrollBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonCloseThumbs As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog5 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog3 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LabelPage1 As System.Windows.Forms.Label
    Friend WithEvents LabelPage2 As System.Windows.Forms.Label
    Friend WithEvents LabelPage3 As System.Windows.Forms.Label
    Friend WithEvents LabelPage4 As System.Windows.Forms.Label
    Friend WithEvents LabelPage5 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuConfirmCrop As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemAccept As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCancel As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog4 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveFileDialog5 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SaveFileDialog6 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveAsAllPagesTIFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsRangeOfPagesTIFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizetoFitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizetoWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator


#End Region

#Region "Variables"

    ''' <summary>
    ''' Fields declared with Dim at class level are Private in Visual Basic, so everything in this
    ''' region is visible only inside Form1, and each starts at its type's default: 0, False,
    ''' Nothing, an empty Point or Rectangle.
    ''' </summary>
    Dim xx, yy As Integer
    Dim endpoint, startpoint As Point
    Dim rect As Rectangle
    Dim lastMousex, lastMouseY As Integer
    Dim result As Integer
    Dim rez_x, rez_y As Single
    Dim nrpages As Integer
    Dim currentpage As Integer
    Dim currentlistitem As Integer
    Dim currentfile As String
    ''' <summary>
    ''' FrameDimension is the System.Drawing type that selects which set of frames of a multi-frame
    ''' image, such as the pages of a TIFF, is counted or activated.
    ''' </summary>
    Dim oFDimension As System.Drawing.Imaging.FrameDimension
    Dim img_w, img_h As Integer
    Dim displayscale As Single
    Dim ww, hh As Integer
    ''' <summary>
    ''' Both list boxes are declared without New, so they are Nothing until code assigns an
    ''' instance, and any use before that throws a NullReferenceException.
    ''' </summary>
    Dim ListNextPrior As ListBox
    Dim ListRecentFiles As ListBox
    Dim currentnextprior As Integer
    Dim appname As String
    Dim currentthumb As Integer
    Dim screenwidth, screenheight As Integer
    Dim recentfile_off As Integer
    Dim lastdir As String
    Dim markertop1, markertop2 As Integer
    Dim mainformactive As Boolean
    Dim sourcefile As String
    Dim lastwindowsize As Size
    Dim thumbnails_on As Boolean
    Dim regcode As String
    Dim pageimage As Bitmap
    Dim licensecode As String
    Dim tempfolder As String
    Dim highestpage As Integer
    ''' <summary>
    ''' These bitmaps also start as Nothing, so code that draws with them needs them created first.
    ''' </summary>
    Dim watermarkbmp, watermarkbmp_transp, watermarkbmpsolid As Bitmap
    Dim watermarktext As String
    ''' <summary>
    ''' Each dialog form reference starts as Nothing and has to be created before it is shown or
    ''' read.
    ''' </summary>
    Dim frmannotation As FormAnnotation
    Dim frmsave As FormSave
    Dim frmWatermark As FormWatermark
    Dim frmdisappearing As FormDisappearing
    Dim frmFormat As FormFormat
    Dim frmPagesMove As FormPagesMove
    Dim frmPages As FormPages
    Dim frmPageRange As FormFromToPage
    Dim frmOpenPDF As FormOpenPDF
    Dim frmPDF As FormPDF
    Dim bordersize As Integer
    Dim header As Integer
    Dim pdfcolor As Integer
    Dim pdfresolution As Integer
    Dim printcopies As Integer
    Dim printfrompage As Integer
    Dim printtopage As Integer
    Dim autoincrementcounter As Integer
    Dim nothumbnails As Boolean
#End Region

#Region "Zoom"


    ''' <summary>
    ''' Display mode "scale to window"
    ''' </summary>
    ''' <remarks></remarks>
    Private displaysize As String = "size_fit"
#End Region

    ''' <summary>
    ''' An upper bound of 33000 allocates 33001 slots, indices 0 through 33000, each Nothing until a
    ''' bitmap is stored. An index of 33001 or above throws IndexOutOfRangeException, so this bound
    ''' caps how many entries the array can hold.
    ''' </summary>
    Private thumbs As Bitmap() = New Bitmap(33000) {}
    Private thumbsenabled As Boolean = True

    Private MouseUpMethod As String = ""



    ''' <summary>
    ''' This array has the same 33001 slots, index 0 through 33000, as thumbs, so one index can
    ''' address both arrays without going out of range on either. Being Public, it can be read and
    ''' written from outside the class.
    ''' </summary>
    Public props As ModuleGlobal.Properties() = New ModuleGlobal.Properties(33000) {}



    Dim statbar As Integer = 22

    Dim pagechanged As Boolean = False

#Region "Globals"

    ''' <summary>
    ''' An upper bound of 999 gives 1000 rectangles, indices 0 to 999, each starting as an empty
    ''' Rectangle. lastrect2 indexes into this range.
    ''' </summary>
    Dim rect2(999) As Rectangle
    ''' <summary>
    ''' -1 lies below every valid rect2 index, so it can stand for "no rectangle stored yet".
    ''' </summary>
    Dim lastrect2 As Integer = -1

    Dim startdir As String

    ''' <summary>
    ''' The counter starts at zero for each new instance of the form.
    ''' </summary>
    Dim printcounter As Integer = 0
    ''' <summary>
    ''' The flag starts False on each new instance of the form.
    ''' </summary>
    Dim stopvar As Boolean = False

    ''' <summary>
    ''' Public, unlike the Dim fields above, so code outside Form1 can set this value on an
    ''' instance.
    ''' </summary>
    Public startfile As String = ""

#End Region

End Class

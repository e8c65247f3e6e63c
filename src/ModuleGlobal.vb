''' <summary>
''' Values shared by Form1 and the image routines: the page properties kept per page index, the
''' image on show and the thumbnail and zoom metrics.
''' </summary>
Public Module ModuleGlobal

    Public Structure Properties
        Dim resx As Integer
        Dim resy As Integer
        Dim color As Integer
        Dim tiffcompression As Integer
        Dim fillorder As Integer
        Dim multistrip As Boolean
        Dim imagewidth As Integer
        Dim imageheight As Integer
    End Structure

    Public frmMain As Form1
    Public img As Bitmap
    Public rcode As Integer
    ' Demo mode holds from the start until checklicense accepts a code.
    Public demoversion As Boolean = True
    Public annotationtext As String
    Public lastannotationposistion As Integer
    Public lastannotationsize As Integer
    Public thumb_w, thumb_h As Single
    Public sq, sq1, sq2 As Single
    Public rat, rat2 As Single
    Public xx2, yy2 As Integer

End Module

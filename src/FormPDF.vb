''' <summary>
''' A plain form, so far named only as the type of a Form1 field.
''' </summary>
Public Class FormPDF
    Inherits System.Windows.Forms.Form
End Class

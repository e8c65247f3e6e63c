''' <summary>
''' Asks the position a page moves to; otherwise the page dialog, with Tag "OK" when confirmed.
''' </summary>
Public Class FormPagesMove
    Inherits FormPages

    Public Sub New()
        Me.Text = "Move Page"
    End Sub
End Class

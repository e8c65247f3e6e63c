''' <summary>
''' Asks a page range. The outcome is passed back through Tag: "OK" means confirmed, an empty
''' string means cancelled.
''' </summary>
Public Class FormFromToPage
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label
    Friend WithEvents TextBoxFrom As New TextBox
    Friend WithEvents TextBoxTo As New TextBox
    Friend WithEvents ButtonOK As New Button
    Friend WithEvents ButtonCancel As New Button

    Public Sub New()
        Dim labelFrom As New Label
        Dim labelTo As New Label
        Label1.SetBounds(12, 12, 260, 20)
        labelFrom.SetBounds(12, 42, 40, 20)
        labelFrom.Text = "From"
        TextBoxFrom.SetBounds(56, 40, 60, 20)
        labelTo.SetBounds(136, 42, 30, 20)
        labelTo.Text = "To"
        TextBoxTo.SetBounds(170, 40, 60, 20)
        ButtonOK.SetBounds(56, 76, 75, 24)
        ButtonOK.Text = "OK"
        ButtonCancel.SetBounds(155, 76, 75, 24)
        ButtonCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {Label1, labelFrom, TextBoxFrom, labelTo, TextBoxTo, ButtonOK, ButtonCancel})
        Me.AcceptButton = ButtonOK
        Me.CancelButton = ButtonCancel
        Me.Text = "Page Range"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(290, 112)
    End Sub

    Private Sub FormFromToPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Start as cancelled, so closing by any route other than the OK button leaves Tag empty.
        Me.Tag = ""
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Tag = ""
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Tag = "OK"
        Me.Close()
    End Sub
End Class

''' <summary>
''' Asks a page number. The outcome is passed back through Tag: "OK" means confirmed, an empty
''' string means cancelled.
''' </summary>
Public Class FormPages
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label
    Friend WithEvents TextBoxPage As New TextBox
    Friend WithEvents ButtonOK As New Button
    Friend WithEvents ButtonCancel As New Button

    Public Sub New()
        ' Label1 gets bounds but no text in this constructor, so it shows empty unless its text is
        ' set after construction.
        Label1.SetBounds(12, 12, 260, 20)
        TextBoxPage.SetBounds(12, 40, 60, 20)
        ButtonOK.SetBounds(110, 38, 75, 24)
        ButtonOK.Text = "OK"
        ButtonCancel.SetBounds(195, 38, 75, 24)
        ButtonCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {Label1, TextBoxPage, ButtonOK, ButtonCancel})
        Me.AcceptButton = ButtonOK
        Me.CancelButton = ButtonCancel
        ' FormPagesMove runs this constructor first and then replaces the title with Move Page;
        ' the tests tell the two dialogs apart by these titles.
        Me.Text = "Select Page"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(290, 76)
    End Sub

    ''' <summary>
    ''' Closing with the title bar's close box runs neither handler below, so emptying Tag here
    ''' makes that way out read as cancelled.
    ''' </summary>
    Private Sub FormPages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

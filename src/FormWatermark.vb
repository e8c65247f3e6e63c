''' <summary>
''' Asks a watermark's text and whether it is see-through or solid. The outcome is passed back
''' through Tag: "OK" means confirmed, an empty string means cancelled.
''' </summary>
Public Class FormWatermark
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxText As New TextBox
    ''' <summary>
    ''' Both radio buttons sit directly on the form, so they form one group and checking one clears
    ''' the other.
    ''' </summary>
    Friend WithEvents RadioButtonTransparent As New RadioButton
    Friend WithEvents RadioButtonSolid As New RadioButton
    Friend WithEvents ButtonOK As New Button
    Friend WithEvents ButtonCancel As New Button

    Public Sub New()
        Dim label As New Label With {.Text = "Text"}
        label.SetBounds(12, 15, 60, 20)
        TextBoxText.SetBounds(80, 12, 250, 20)
        RadioButtonTransparent.SetBounds(80, 42, 110, 20)
        RadioButtonTransparent.Text = "See-through"
        ' See-through starts checked, so confirming without touching the options reads as
        ' see-through.
        RadioButtonTransparent.Checked = True
        RadioButtonSolid.SetBounds(200, 42, 110, 20)
        RadioButtonSolid.Text = "Solid"
        ButtonOK.SetBounds(164, 78, 75, 24)
        ButtonOK.Text = "OK"
        ButtonCancel.SetBounds(255, 78, 75, 24)
        ButtonCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {label, TextBoxText, RadioButtonTransparent, RadioButtonSolid, ButtonOK, ButtonCancel})
        Me.AcceptButton = ButtonOK
        Me.CancelButton = ButtonCancel
        Me.Text = "Watermark"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(345, 115)
    End Sub

    ''' <summary>
    ''' Emptied on load so the title bar's close box, which bypasses both button handlers, reports a
    ''' cancel.
    ''' </summary>
    Private Sub FormWatermark_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = ""
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Tag = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Tag is set before Close, so it already holds "OK" when ShowDialog returns and the caller
    ''' reads it.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Tag = "OK"
        Me.Close()
    End Sub
End Class

''' <summary>
''' Asks an annotation's text, where on the page it goes and how large. The outcome is passed
''' back through Tag: "OK" means confirmed, an empty string means cancelled.
''' </summary>
Public Class FormAnnotation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend, so code in the same assembly can read the entered text and the chosen items once the
    ''' dialog has closed; WithEvents lets the Handles clauses below attach the button clicks.
    ''' </summary>
    Friend WithEvents TextBoxText As New TextBox
    Friend WithEvents ComboBoxPosition As New ComboBox
    Friend WithEvents ComboBoxSize As New ComboBox
    Friend WithEvents ButtonOK As New Button
    Friend WithEvents ButtonCancel As New Button

    Public Sub New()
        ' The labels sit at y = 15, 45 and 75, three pixels below the rows of the text box and the
        ' two lists at 12, 42 and 72, so each caption lines up with its field.
        Dim labels() As Label = {New Label With {.Text = "Text"}, New Label With {.Text = "Position"}, New Label With {.Text = "Size"}}
        For i As Integer = 0 To 2
            labels(i).SetBounds(12, 15 + i * 30, 60, 20)
        Next
        TextBoxText.SetBounds(80, 12, 250, 20)
        ComboBoxPosition.SetBounds(80, 42, 150, 21)
        ' DropDownList limits the choice to the listed items, and since none is selected here,
        ' SelectedIndex stays at -1 until the user picks one.
        ComboBoxPosition.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxPosition.Items.AddRange(New String() {"Top Left", "Top Center", "Top Right", "Bottom Left", "Bottom Center", "Bottom Right"})
        ComboBoxSize.SetBounds(80, 72, 150, 21)
        ComboBoxSize.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxSize.Items.AddRange(New String() {"Small", "Medium", "Large"})
        ButtonOK.SetBounds(164, 108, 75, 24)
        ButtonOK.Text = "OK"
        ButtonCancel.SetBounds(255, 108, 75, 24)
        ButtonCancel.Text = "Cancel"
        Me.Controls.AddRange(labels)
        Me.Controls.AddRange(New Control() {TextBoxText, ComboBoxPosition, ComboBoxSize, ButtonOK, ButtonCancel})
        ' Enter and Esc go through the same click handlers as the buttons, so the keyboard sets
        ' Tag the same way.
        Me.AcceptButton = ButtonOK
        Me.CancelButton = ButtonCancel
        Me.Text = "Annotation"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(345, 145)
    End Sub

    Private Sub FormAnnotation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

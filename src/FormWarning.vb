''' <summary>
''' Shown over Form1 by size_it_zoom when a page could not be fitted exactly in the chosen display
''' mode.
''' </summary>
Public Class FormWarning
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim label As New Label
        label.Dock = DockStyle.Fill
        label.TextAlign = ContentAlignment.MiddleCenter
        label.Text = "The page could not be fitted exactly to the window."
        Me.Controls.Add(label)
        Me.Text = "Warning"
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.Manual
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(400, 60)
    End Sub
End Class

''' <summary>
''' Collects new TIFF output settings and reports only whether they were confirmed, through the
''' form's Tag: "OK" after the OK button, or an empty string after Cancel or any other way of
''' closing. The caller reads Tag once the form has closed, and the chosen values stay in the
''' controls. Clicking the boxes that show the resolution, colours or compression moves focus to
''' another box. Changing the colour depth rebuilds the compression list.
''' </summary>
Public Class FormFormat

    Private Sub FormFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset on every load so that closing with the title-bar box, which runs neither button
        ' handler, reads as not confirmed even if an earlier showing left "OK".
        Me.Tag = ""
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Tag = ""
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The only place "OK" is set, and callers test Tag for this exact string.
        Me.Tag = "OK"
        Me.Close()
    End Sub

    Private Sub TextBoxResXY_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxResXY.MouseDown
        ' All three resolution boxes send focus to TextBoxResXYnew, so typing after the click goes
        ' there rather than into the box that was clicked.
        TextBoxResXYnew.Focus()
    End Sub

    Private Sub TextBoxResX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxResX.MouseDown
        TextBoxResXYnew.Focus()
    End Sub

    Private Sub TextBoxResY_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxResY.MouseDown
        TextBoxResXYnew.Focus()
    End Sub

    Private Sub TextBoxcolors_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxColors.MouseDown
        ' The colour and compression boxes are redirected the same way, to TextBoxutility.
        TextBoxutility.Focus()
    End Sub

    Private Sub TextBoxcompression_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxCompression.MouseDown
        TextBoxutility.Focus()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim msg As String = "The Fillorder and MultiStrip sepcifications are for advanced use only.  " & _
                            "Generally, unless you have a definite requirement for them, do not change the specifications."
        MessageBox.Show(msg, "Advanced TIFF Specs", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim msg As String = "Resample will increase or decrease the number of pixels in line with the newly set resolution " & _
                            "so that the image will be scaled to the original size.  "
        msg &= "For example, if you reduce the resolution in order to reduce the file size, you must apply Resampling, " & _
                            "otherwise the number of pixels will remain the same and the file size "
        msg &= "will be unchanged with the effect that the displayed image size (scale) will be larger."
        MessageBox.Show(msg, "Resampling", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The compressions offered follow the colour depth: CCITT G3 and G4 are for 1-bit pages only.
    ''' </summary>
    Private Sub ComboBoxColorsNew_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxColorsNew.SelectedIndexChanged
        ' Saved before Clear, because clearing the list also drops the current selection.
        Dim chosen As Object = ComboBoxCompressionNew.SelectedItem
        ComboBoxCompressionNew.Items.Clear()
        ComboBoxCompressionNew.Items.AddRange(New String() {"None", "LZW", "PackBits"})
        ' This is an exact text match, so only the item "1" adds the CCITT entries.
        If ComboBoxColorsNew.Text = "1" Then ComboBoxCompressionNew.Items.AddRange(New String() {"CCITT G3", "CCITT G4"})
        ' Restores the earlier choice if it is still offered. For example, changing from "1" with
        ' "CCITT G4" chosen to another depth leaves G4 out of the list, so the selection falls
        ' back to index 0, "None". This handler changes only the compression box, so it does not
        ' trigger itself again.
        If chosen IsNot Nothing AndAlso ComboBoxCompressionNew.Items.Contains(chosen) Then
            ComboBoxCompressionNew.SelectedItem = chosen
        Else
            ComboBoxCompressionNew.SelectedIndex = 0
        End If
    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFormat
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBoxResXY = New System.Windows.Forms.TextBox
        Me.TextBoxResXYnew = New System.Windows.Forms.TextBox
        Me.TextBoxResXnew = New System.Windows.Forms.TextBox
        Me.TextBoxResX = New System.Windows.Forms.TextBox
        Me.TextBoxResYnew = New System.Windows.Forms.TextBox
        Me.TextBoxResY = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.CheckBoxResampleXY = New System.Windows.Forms.CheckBox
        Me.CheckBoxResampleXandY = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxColors = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxCompression = New System.Windows.Forms.TextBox
        Me.ComboBoxColorsNew = New System.Windows.Forms.ComboBox
        Me.ComboBoxCompressionNew = New System.Windows.Forms.ComboBox
        Me.CheckBoxFillorder = New System.Windows.Forms.CheckBox
        Me.CheckBoxMultistrip = New System.Windows.Forms.CheckBox
        Me.TextBoxutility = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxResXY
        '
        Me.TextBoxResXY.Location = New System.Drawing.Point(125, 30)
        Me.TextBoxResXY.Name = "TextBoxResXY"
        Me.TextBoxResXY.ReadOnly = True
        Me.TextBoxResXY.Size = New System.Drawing.Size(81, 20)
        Me.TextBoxResXY.TabIndex = 0
        Me.TextBoxResXY.TabStop = False
        '
        'TextBoxResXYnew
        '
        Me.TextBoxResXYnew.Location = New System.Drawing.Point(225, 31)
        Me.TextBoxResXYnew.Name = "TextBoxResXYnew"
        Me.TextBoxResXYnew.Size = New System.Drawing.Size(105, 20)
        Me.TextBoxResXYnew.TabIndex = 1
        Me.TextBoxResXYnew.TabStop = False
        '
        'TextBoxResXnew
        '
        Me.TextBoxResXnew.Location = New System.Drawing.Point(225, 89)
        Me.TextBoxResXnew.Name = "TextBoxResXnew"
        Me.TextBoxResXnew.Size = New System.Drawing.Size(105, 20)
        Me.TextBoxResXnew.TabIndex = 2
        Me.TextBoxResXnew.TabStop = False
        '
        'TextBoxResX
        '
        Me.TextBoxResX.Location = New System.Drawing.Point(125, 89)
        Me.TextBoxResX.Name = "TextBoxResX"
        Me.TextBoxResX.ReadOnly = True
        Me.TextBoxResX.Size = New System.Drawing.Size(81, 20)
        Me.TextBoxResX.TabIndex = 2
        Me.TextBoxResX.TabStop = False
        '
        'TextBoxResYnew
        '
        Me.TextBoxResYnew.Location = New System.Drawing.Point(225, 116)
        Me.TextBoxResYnew.Name = "TextBoxResYnew"
        Me.TextBoxResYnew.Size = New System.Drawing.Size(105, 20)
        Me.TextBoxResYnew.TabIndex = 3
        Me.TextBoxResYnew.TabStop = False
        '
        'TextBoxResY
        '
        Me.TextBoxResY.Location = New System.Drawing.Point(125, 116)
        Me.TextBoxResY.Name = "TextBoxResY"
        Me.TextBoxResY.ReadOnly = True
        Me.TextBoxResY.Size = New System.Drawing.Size(81, 20)
        Me.TextBoxResY.TabIndex = 4
        Me.TextBoxResY.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Resolution (Both)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Resolution (Horizontal)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Resolution (Vertical)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(122, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Current:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(222, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Change To:"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(279, 289)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(69, 22)
        Me.ButtonOK.TabIndex = 11
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(359, 289)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(61, 22)
        Me.ButtonCancel.TabIndex = 12
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'CheckBoxResampleXY
        '
        Me.CheckBoxResampleXY.AutoSize = True
        Me.CheckBoxResampleXY.Checked = True
        Me.CheckBoxResampleXY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxResampleXY.Location = New System.Drawing.Point(347, 34)
        Me.CheckBoxResampleXY.Name = "CheckBoxResampleXY"
        Me.CheckBoxResampleXY.Size = New System.Drawing.Size(73, 17)
        Me.CheckBoxResampleXY.TabIndex = 13
        Me.CheckBoxResampleXY.Text = "Resample"
        Me.CheckBoxResampleXY.UseVisualStyleBackColor = True
        '
        'CheckBoxResampleXandY
        '
        Me.CheckBoxResampleXandY.AutoSize = True
        Me.CheckBoxResampleXandY.Checked = True
        Me.CheckBoxResampleXandY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxResampleXandY.Location = New System.Drawing.Point(347, 89)
        Me.CheckBoxResampleXandY.Name = "CheckBoxResampleXandY"
        Me.CheckBoxResampleXandY.Size = New System.Drawing.Size(73, 17)
        Me.CheckBoxResampleXandY.TabIndex = 14
        Me.CheckBoxResampleXandY.Text = "Resample"
        Me.CheckBoxResampleXandY.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Color (Bits-per-Pixel)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxColors
        '
        Me.TextBoxColors.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBoxColors.Location = New System.Drawing.Point(125, 159)
        Me.TextBoxColors.Name = "TextBoxColors"
        Me.TextBoxColors.ReadOnly = True
        Me.TextBoxColors.Size = New System.Drawing.Size(81, 20)
        Me.TextBoxColors.TabIndex = 16
        Me.TextBoxColors.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(34, 205)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Tiff Compression"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCompression
        '
        Me.TextBoxCompression.Location = New System.Drawing.Point(125, 201)
        Me.TextBoxCompression.Name = "TextBoxCompression"
        Me.TextBoxCompression.ReadOnly = True
        Me.TextBoxCompression.Size = New System.Drawing.Size(81, 20)
        Me.TextBoxCompression.TabIndex = 19
        Me.TextBoxCompression.TabStop = False
        '
        'ComboBoxColorsNew
        '
        Me.ComboBoxColorsNew.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxColorsNew.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorsNew.FormattingEnabled = True
        Me.ComboBoxColorsNew.Location = New System.Drawing.Point(225, 159)
        Me.ComboBoxColorsNew.Name = "ComboBoxColorsNew"
        Me.ComboBoxColorsNew.Size = New System.Drawing.Size(105, 21)
        Me.ComboBoxColorsNew.TabIndex = 21
        Me.ComboBoxColorsNew.TabStop = False
        '
        'ComboBoxCompressionNew
        '
        Me.ComboBoxCompressionNew.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCompressionNew.FormattingEnabled = True
        Me.ComboBoxCompressionNew.Location = New System.Drawing.Point(225, 200)
        Me.ComboBoxCompressionNew.Name = "ComboBoxCompressionNew"
        Me.ComboBoxCompressionNew.Size = New System.Drawing.Size(105, 21)
        Me.ComboBoxCompressionNew.TabIndex = 22
        Me.ComboBoxCompressionNew.TabStop = False
        '
        'CheckBoxFillorder
        '
        Me.CheckBoxFillorder.AutoSize = True
        Me.CheckBoxFillorder.Location = New System.Drawing.Point(10, 19)
        Me.CheckBoxFillorder.Name = "CheckBoxFillorder"
        Me.CheckBoxFillorder.Size = New System.Drawing.Size(68, 17)
        Me.CheckBoxFillorder.TabIndex = 23
        Me.CheckBoxFillorder.TabStop = False
        Me.CheckBoxFillorder.Text = "Fillorder2"
        Me.CheckBoxFillorder.UseVisualStyleBackColor = True
        '
        'CheckBoxMultistrip
        '
        Me.CheckBoxMultistrip.AutoSize = True
        Me.CheckBoxMultistrip.Location = New System.Drawing.Point(80, 19)
        Me.CheckBoxMultistrip.Name = "CheckBoxMultistrip"
        Me.CheckBoxMultistrip.Size = New System.Drawing.Size(67, 17)
        Me.CheckBoxMultistrip.TabIndex = 24
        Me.CheckBoxMultistrip.TabStop = False
        Me.CheckBoxMultistrip.Text = "Multistrip"
        Me.CheckBoxMultistrip.UseVisualStyleBackColor = True
        '
        'TextBoxutility
        '
        Me.TextBoxutility.Location = New System.Drawing.Point(176, 336)
        Me.TextBoxutility.Name = "TextBoxutility"
        Me.TextBoxutility.Size = New System.Drawing.Size(68, 20)
        Me.TextBoxutility.TabIndex = 25
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFillorder)
        Me.GroupBox1.Controls.Add(Me.CheckBoxMultistrip)
        Me.GroupBox1.Location = New System.Drawing.Point(125, 227)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 47)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Advanced TIFF Specs"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(144, 20)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(54, 13)
        Me.LinkLabel1.TabIndex = 25
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "What for?"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(344, 54)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(54, 13)
        Me.LinkLabel2.TabIndex = 27
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "What for?"
        '
        'FormFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 316)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBoxutility)
        Me.Controls.Add(Me.ComboBoxCompressionNew)
        Me.Controls.Add(Me.ComboBoxColorsNew)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxCompression)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxColors)
        Me.Controls.Add(Me.CheckBoxResampleXandY)
        Me.Controls.Add(Me.CheckBoxResampleXY)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxResYnew)
        Me.Controls.Add(Me.TextBoxResY)
        Me.Controls.Add(Me.TextBoxResXnew)
        Me.Controls.Add(Me.TextBoxResX)
        Me.Controls.Add(Me.TextBoxResXYnew)
        Me.Controls.Add(Me.TextBoxResXY)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormFormat"
        Me.Text = "Set Resolutions, Compression, Color"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxResXY As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxResXYnew As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxResXnew As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxResX As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxResYnew As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxResY As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents CheckBoxResampleXY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxResampleXandY As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxColors As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCompression As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxColorsNew As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxCompressionNew As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxFillorder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMultistrip As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxutility As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
End Class

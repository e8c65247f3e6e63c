Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonFormat = New System.Windows.Forms.Button
        Me.GroupBoxThumbnails = New System.Windows.Forms.GroupBox
        Me.LabelPage5 = New System.Windows.Forms.Label
        Me.LabelPage4 = New System.Windows.Forms.Label
        Me.LabelPage3 = New System.Windows.Forms.Label
        Me.LabelPage2 = New System.Windows.Forms.Label
        Me.LabelPage1 = New System.Windows.Forms.Label
        Me.ButtonCloseThumbs = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.VScrollBar3 = New System.Windows.Forms.VScrollBar
        Me.marker2 = New System.Windows.Forms.Label
        Me.Page5 = New System.Windows.Forms.PictureBox
        Me.Page4 = New System.Windows.Forms.PictureBox
        Me.Page3 = New System.Windows.Forms.PictureBox
        Me.Page2 = New System.Windows.Forms.PictureBox
        Me.Page1 = New System.Windows.Forms.PictureBox
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonMovePage = New System.Windows.Forms.Button
        Me.ButtonExcludePage = New System.Windows.Forms.Button
        Me.ButtonInsertPage = New System.Windows.Forms.Button
        Me.ButtonInvert = New System.Windows.Forms.Button
        Me.ButtonRotate = New System.Windows.Forms.Button
        Me.ButtonRedaction = New System.Windows.Forms.Button
        Me.ButtonBorders = New System.Windows.Forms.Button
        Me.ButtonAnnotation = New System.Windows.Forms.Button
        Me.ButtonWatermark = New System.Windows.Forms.Button
        Me.ButtonRestore = New System.Windows.Forms.Button
        Me.ButtonDeskew = New System.Windows.Forms.Button
        Me.TextUtility = New System.Windows.Forms.TextBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog5 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog3 = New System.Windows.Forms.SaveFileDialog
        Me.ContextMenuConfirmCrop = New System.Windows.Forms.ContextMenu
        Me.MenuItemAccept = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItemCancel = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog4 = New System.Windows.Forms.SaveFileDialog
        Me.SaveFileDialog5 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LinkLabelLorlaTra = New System.Windows.Forms.LinkLabel
        Me.SaveFileDialog6 = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsAllPagesTIFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItemAlt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItemA = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintToolStripMenuItemB = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintAllPagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintCurrentPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.AppendFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.TIFF2PDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MovePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExcludePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RotatePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CounterClockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpsideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RedactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BlackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WhiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CleanBordersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WhiteoutSelectedBorderAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WhitefloodBlackBordersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnnotationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WatermarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeskewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutomaticToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InvertPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormattingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MultiAnnotationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MultipageWatermarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MultipageDeskewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MultipageBorderCleanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.RestorePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActualSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SizetoFitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SizetoWidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirstPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PriorPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NextPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LastPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonOpenFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSaveFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonActual = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonWidth = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonFit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonZoomin = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonZoomout = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparatorPages = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabelPages = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButtonPagesFirst = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPagesPrior = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPagesNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPagesLast = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPagesSelect = New System.Windows.Forms.ToolStripButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabelCounter = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelSize = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelPage = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelName = New System.Windows.Forms.ToolStripStatusLabel
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NextPageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviousPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ContextMenuStripRotate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem90 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem270 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem180 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripRedaction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemBlack = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemWhite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparatorUndo = New System.Windows.Forms.ToolStripSeparator
        Me.ConfirmUnconfirmedRedactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparatorUndo1 = New System.Windows.Forms.ToolStripSeparator
        Me.UndoLastUnconfirmedRedactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparatorUndo2 = New System.Windows.Forms.ToolStripSeparator
        Me.UndoAllUnconfirmedRedactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripDeskew = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemManual = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelInfo = New System.Windows.Forms.Label
        Me.ContextMenuStripBorderClean = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemWhiteBorders = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemWhiteFlood = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelOptions = New System.Windows.Forms.Panel
        Me.ContextMenuStripThumbnails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemExcludePage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMovePage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MoveToNextBlankPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ContextMenuConfirmTripple = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AcceptCompleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AcceptContinueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog2 = New System.Windows.Forms.PrintDialog
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelStop = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxThumbnails.SuspendLayout()
        CType(Me.Page5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStripRotate.SuspendLayout()
        Me.ContextMenuStripRedaction.SuspendLayout()
        Me.ContextMenuStripDeskew.SuspendLayout()
        Me.ContextMenuStripBorderClean.SuspendLayout()
        Me.PanelOptions.SuspendLayout()
        Me.ContextMenuStripThumbnails.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuConfirmTripple.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(312, 68)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 576)
        Me.Panel1.TabIndex = 3
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Enabled = False
        Me.PictureBox2.Location = New System.Drawing.Point(62, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(552, 384)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Location = New System.Drawing.Point(62, 52)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(602, 281)
        Me.Panel2.TabIndex = 43
        '
        'ButtonFormat
        '
        Me.ButtonFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonFormat.Image = CType(resources.GetObject("ButtonFormat.Image"), System.Drawing.Image)
        Me.ButtonFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFormat.Location = New System.Drawing.Point(3, 339)
        Me.ButtonFormat.Name = "ButtonFormat"
        Me.ButtonFormat.Size = New System.Drawing.Size(124, 24)
        Me.ButtonFormat.TabIndex = 61
        Me.ButtonFormat.Text = "Formatting   "
        Me.ButtonFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonFormat, "Set resolution, Tiff compression, color bits-per-pixel")
        Me.ButtonFormat.UseVisualStyleBackColor = True
        '
        'GroupBoxThumbnails
        '
        Me.GroupBoxThumbnails.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage5)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage4)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage3)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage2)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage1)
        Me.GroupBoxThumbnails.Controls.Add(Me.ButtonCloseThumbs)
        Me.GroupBoxThumbnails.Controls.Add(Me.Label3)
        Me.GroupBoxThumbnails.Controls.Add(Me.VScrollBar3)
        Me.GroupBoxThumbnails.Controls.Add(Me.marker2)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page5)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page4)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page3)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page2)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page1)
        Me.GroupBoxThumbnails.Location = New System.Drawing.Point(8, 56)
        Me.GroupBoxThumbnails.Name = "GroupBoxThumbnails"
        Me.GroupBoxThumbnails.Size = New System.Drawing.Size(160, 576)
        Me.GroupBoxThumbnails.TabIndex = 11
        Me.GroupBoxThumbnails.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxThumbnails, "The Thumbnails can be de-activated in the View menu.")
        Me.GroupBoxThumbnails.Visible = False
        '
        'LabelPage5
        '
        Me.LabelPage5.BackColor = System.Drawing.Color.White
        Me.LabelPage5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPage5.Location = New System.Drawing.Point(8, 113)
        Me.LabelPage5.Name = "LabelPage5"
        Me.LabelPage5.Size = New System.Drawing.Size(32, 16)
        Me.LabelPage5.TabIndex = 46
        Me.LabelPage5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPage5.Visible = False
        '
        'LabelPage4
        '
        Me.LabelPage4.BackColor = System.Drawing.Color.White
        Me.LabelPage4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPage4.Location = New System.Drawing.Point(8, 97)
        Me.LabelPage4.Name = "LabelPage4"
        Me.LabelPage4.Size = New System.Drawing.Size(32, 16)
        Me.LabelPage4.TabIndex = 45
        Me.LabelPage4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPage4.Visible = False
        '
        'LabelPage3
        '
        Me.LabelPage3.BackColor = System.Drawing.Color.White
        Me.LabelPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPage3.Location = New System.Drawing.Point(8, 81)
        Me.LabelPage3.Name = "LabelPage3"
        Me.LabelPage3.Size = New System.Drawing.Size(32, 16)
        Me.LabelPage3.TabIndex = 44
        Me.LabelPage3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPage3.Visible = False
        '
        'LabelPage2
        '
        Me.LabelPage2.BackColor = System.Drawing.Color.White
        Me.LabelPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPage2.Location = New System.Drawing.Point(8, 65)
        Me.LabelPage2.Name = "LabelPage2"
        Me.LabelPage2.Size = New System.Drawing.Size(32, 16)
        Me.LabelPage2.TabIndex = 43
        Me.LabelPage2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPage2.Visible = False
        '
        'LabelPage1
        '
        Me.LabelPage1.BackColor = System.Drawing.Color.White
        Me.LabelPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPage1.Location = New System.Drawing.Point(8, 49)
        Me.LabelPage1.Name = "LabelPage1"
        Me.LabelPage1.Size = New System.Drawing.Size(32, 16)
        Me.LabelPage1.TabIndex = 42
        Me.LabelPage1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPage1.Visible = False
        '
        'ButtonCloseThumbs
        '
        Me.ButtonCloseThumbs.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.ButtonCloseThumbs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonCloseThumbs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCloseThumbs.ForeColor = System.Drawing.Color.White
        Me.ButtonCloseThumbs.Location = New System.Drawing.Point(130, 12)
        Me.ButtonCloseThumbs.Name = "ButtonCloseThumbs"
        Me.ButtonCloseThumbs.Size = New System.Drawing.Size(20, 20)
        Me.ButtonCloseThumbs.TabIndex = 41
        Me.ButtonCloseThumbs.Text = "x"
        Me.ButtonCloseThumbs.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.ButtonCloseThumbs, "The Thumbnails can be de-activated in the View menu.")
        Me.ButtonCloseThumbs.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(0, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 40
        '
        'VScrollBar3
        '
        Me.VScrollBar3.Location = New System.Drawing.Point(136, 16)
        Me.VScrollBar3.Name = "VScrollBar3"
        Me.VScrollBar3.Size = New System.Drawing.Size(16, 384)
        Me.VScrollBar3.TabIndex = 38
        '
        'marker2
        '
        Me.marker2.BackColor = System.Drawing.SystemColors.Highlight
        Me.marker2.Location = New System.Drawing.Point(8, 232)
        Me.marker2.Name = "marker2"
        Me.marker2.Size = New System.Drawing.Size(124, 124)
        Me.marker2.TabIndex = 37
        Me.marker2.Visible = False
        '
        'Page5
        '
        Me.Page5.Location = New System.Drawing.Point(8, 528)
        Me.Page5.Name = "Page5"
        Me.Page5.Size = New System.Drawing.Size(120, 120)
        Me.Page5.TabIndex = 17
        Me.Page5.TabStop = False
        Me.Page5.Tag = "5"
        '
        'Page4
        '
        Me.Page4.Location = New System.Drawing.Point(8, 400)
        Me.Page4.Name = "Page4"
        Me.Page4.Size = New System.Drawing.Size(120, 120)
        Me.Page4.TabIndex = 15
        Me.Page4.TabStop = False
        Me.Page4.Tag = "4"
        '
        'Page3
        '
        Me.Page3.Location = New System.Drawing.Point(8, 272)
        Me.Page3.Name = "Page3"
        Me.Page3.Size = New System.Drawing.Size(120, 120)
        Me.Page3.TabIndex = 13
        Me.Page3.TabStop = False
        Me.Page3.Tag = "3"
        '
        'Page2
        '
        Me.Page2.Location = New System.Drawing.Point(8, 144)
        Me.Page2.Name = "Page2"
        Me.Page2.Size = New System.Drawing.Size(120, 120)
        Me.Page2.TabIndex = 12
        Me.Page2.TabStop = False
        Me.Page2.Tag = "2"
        '
        'Page1
        '
        Me.Page1.Location = New System.Drawing.Point(8, 16)
        Me.Page1.Name = "Page1"
        Me.Page1.Size = New System.Drawing.Size(120, 120)
        Me.Page1.TabIndex = 11
        Me.Page1.TabStop = False
        Me.Page1.Tag = "1"
        '
        'ButtonMovePage
        '
        Me.ButtonMovePage.Image = CType(resources.GetObject("ButtonMovePage.Image"), System.Drawing.Image)
        Me.ButtonMovePage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMovePage.Location = New System.Drawing.Point(3, 41)
        Me.ButtonMovePage.Name = "ButtonMovePage"
        Me.ButtonMovePage.Size = New System.Drawing.Size(124, 24)
        Me.ButtonMovePage.TabIndex = 49
        Me.ButtonMovePage.Text = "Move Page   "
        Me.ButtonMovePage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonMovePage, "Move current page")
        Me.ButtonMovePage.UseVisualStyleBackColor = True
        '
        'ButtonExcludePage
        '
        Me.ButtonExcludePage.Image = CType(resources.GetObject("ButtonExcludePage.Image"), System.Drawing.Image)
        Me.ButtonExcludePage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExcludePage.Location = New System.Drawing.Point(3, 71)
        Me.ButtonExcludePage.Name = "ButtonExcludePage"
        Me.ButtonExcludePage.Size = New System.Drawing.Size(124, 24)
        Me.ButtonExcludePage.TabIndex = 50
        Me.ButtonExcludePage.Text = "Exclude Page   "
        Me.ButtonExcludePage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonExcludePage, "Exclude current page." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Press CTRL to sidestep confirm dialog.")
        Me.ButtonExcludePage.UseVisualStyleBackColor = True
        '
        'ButtonInsertPage
        '
        Me.ButtonInsertPage.Image = CType(resources.GetObject("ButtonInsertPage.Image"), System.Drawing.Image)
        Me.ButtonInsertPage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonInsertPage.Location = New System.Drawing.Point(3, 12)
        Me.ButtonInsertPage.Name = "ButtonInsertPage"
        Me.ButtonInsertPage.Size = New System.Drawing.Size(124, 24)
        Me.ButtonInsertPage.TabIndex = 51
        Me.ButtonInsertPage.Text = "Insert Page   "
        Me.ButtonInsertPage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonInsertPage, "Insert page from other file, inserted at current location")
        Me.ButtonInsertPage.UseVisualStyleBackColor = True
        '
        'ButtonInvert
        '
        Me.ButtonInvert.Image = CType(resources.GetObject("ButtonInvert.Image"), System.Drawing.Image)
        Me.ButtonInvert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonInvert.Location = New System.Drawing.Point(3, 309)
        Me.ButtonInvert.Name = "ButtonInvert"
        Me.ButtonInvert.Size = New System.Drawing.Size(124, 24)
        Me.ButtonInvert.TabIndex = 52
        Me.ButtonInvert.Text = "Invert Page   "
        Me.ButtonInvert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonInvert, "Invert current page image")
        Me.ButtonInvert.UseVisualStyleBackColor = True
        '
        'ButtonRotate
        '
        Me.ButtonRotate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonRotate.Image = CType(resources.GetObject("ButtonRotate.Image"), System.Drawing.Image)
        Me.ButtonRotate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRotate.Location = New System.Drawing.Point(3, 129)
        Me.ButtonRotate.Name = "ButtonRotate"
        Me.ButtonRotate.Size = New System.Drawing.Size(124, 24)
        Me.ButtonRotate.TabIndex = 53
        Me.ButtonRotate.Text = "Rotate Page   "
        Me.ButtonRotate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonRotate, "Rotate current image")
        Me.ButtonRotate.UseVisualStyleBackColor = True
        '
        'ButtonRedaction
        '
        Me.ButtonRedaction.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonRedaction.Image = CType(resources.GetObject("ButtonRedaction.Image"), System.Drawing.Image)
        Me.ButtonRedaction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRedaction.Location = New System.Drawing.Point(3, 159)
        Me.ButtonRedaction.Name = "ButtonRedaction"
        Me.ButtonRedaction.Size = New System.Drawing.Size(124, 24)
        Me.ButtonRedaction.TabIndex = 54
        Me.ButtonRedaction.Text = "Redaction   "
        Me.ButtonRedaction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonRedaction, "White-out, Black-out")
        Me.ButtonRedaction.UseVisualStyleBackColor = True
        '
        'ButtonBorders
        '
        Me.ButtonBorders.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonBorders.Image = CType(resources.GetObject("ButtonBorders.Image"), System.Drawing.Image)
        Me.ButtonBorders.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonBorders.Location = New System.Drawing.Point(3, 189)
        Me.ButtonBorders.Name = "ButtonBorders"
        Me.ButtonBorders.Size = New System.Drawing.Size(124, 24)
        Me.ButtonBorders.TabIndex = 55
        Me.ButtonBorders.Text = "Clean Borders   "
        Me.ButtonBorders.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonBorders, "Cleanup Borders" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For multiple pages use CTRL key.")
        Me.ButtonBorders.UseVisualStyleBackColor = True
        '
        'ButtonAnnotation
        '
        Me.ButtonAnnotation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonAnnotation.Image = CType(resources.GetObject("ButtonAnnotation.Image"), System.Drawing.Image)
        Me.ButtonAnnotation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAnnotation.Location = New System.Drawing.Point(3, 219)
        Me.ButtonAnnotation.Name = "ButtonAnnotation"
        Me.ButtonAnnotation.Size = New System.Drawing.Size(124, 24)
        Me.ButtonAnnotation.TabIndex = 56
        Me.ButtonAnnotation.Text = "Annotation   "
        Me.ButtonAnnotation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonAnnotation, "Add text annotations" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For multiple pages use CTRL key.")
        Me.ButtonAnnotation.UseVisualStyleBackColor = True
        '
        'ButtonWatermark
        '
        Me.ButtonWatermark.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonWatermark.Image = CType(resources.GetObject("ButtonWatermark.Image"), System.Drawing.Image)
        Me.ButtonWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonWatermark.Location = New System.Drawing.Point(3, 249)
        Me.ButtonWatermark.Name = "ButtonWatermark"
        Me.ButtonWatermark.Size = New System.Drawing.Size(124, 24)
        Me.ButtonWatermark.TabIndex = 57
        Me.ButtonWatermark.Text = "Watermark   "
        Me.ButtonWatermark.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonWatermark, "Add watermark" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For multiple pages use CTRL key.")
        Me.ButtonWatermark.UseVisualStyleBackColor = True
        '
        'ButtonRestore
        '
        Me.ButtonRestore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonRestore.Image = CType(resources.GetObject("ButtonRestore.Image"), System.Drawing.Image)
        Me.ButtonRestore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRestore.Location = New System.Drawing.Point(5, 386)
        Me.ButtonRestore.Name = "ButtonRestore"
        Me.ButtonRestore.Size = New System.Drawing.Size(124, 24)
        Me.ButtonRestore.TabIndex = 58
        Me.ButtonRestore.Text = "Restore Page   "
        Me.ButtonRestore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonRestore, "Restore page")
        Me.ButtonRestore.UseVisualStyleBackColor = True
        '
        'ButtonDeskew
        '
        Me.ButtonDeskew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonDeskew.Image = CType(resources.GetObject("ButtonDeskew.Image"), System.Drawing.Image)
        Me.ButtonDeskew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDeskew.Location = New System.Drawing.Point(3, 279)
        Me.ButtonDeskew.Name = "ButtonDeskew"
        Me.ButtonDeskew.Size = New System.Drawing.Size(124, 24)
        Me.ButtonDeskew.TabIndex = 59
        Me.ButtonDeskew.Text = "Deskew   "
        Me.ButtonDeskew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonDeskew, "Deskew the current page" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For multiple pages use CTRL key.")
        Me.ButtonDeskew.UseVisualStyleBackColor = True
        '
        'TextUtility
        '
        Me.TextUtility.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextUtility.Location = New System.Drawing.Point(504, 592)
        Me.TextUtility.Name = "TextUtility"
        Me.TextUtility.Size = New System.Drawing.Size(24, 13)
        Me.TextUtility.TabIndex = 0
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'ContextMenuConfirmCrop
        '
        Me.ContextMenuConfirmCrop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemAccept, Me.MenuItem1, Me.MenuItemCancel})
        '
        'MenuItemAccept
        '
        Me.MenuItemAccept.Index = 0
        Me.MenuItemAccept.ShowShortcut = False
        Me.MenuItemAccept.Text = "Accept"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'MenuItemCancel
        '
        Me.MenuItemCancel.Index = 2
        Me.MenuItemCancel.Text = "Cancel"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'LinkLabelLorlaTra
        '
        Me.LinkLabelLorlaTra.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelLorlaTra.Location = New System.Drawing.Point(560, 8)
        Me.LinkLabelLorlaTra.Name = "LinkLabelLorlaTra"
        Me.LinkLabelLorlaTra.Size = New System.Drawing.Size(160, 16)
        Me.LinkLabelLorlaTra.TabIndex = 38
        Me.LinkLabelLorlaTra.TabStop = True
        Me.LinkLabelLorlaTra.Text = "CD/DVD Printing Duplication"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.PagesToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(962, 24)
        Me.MenuStrip1.TabIndex = 44
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveAsToolStripMenuItem, Me.SaveAsToolStripMenuItemAlt, Me.ToolStripSeparator6, Me.PrintToolStripMenuItemA, Me.PrintToolStripMenuItemB, Me.ToolStripSeparator5, Me.AppendFilesToolStripMenuItem, Me.ToolStripSeparator9, Me.TIFF2PDFToolStripMenuItem, Me.ToolStripSeparator8, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenFileToolStripMenuItem
        '
        Me.OpenFileToolStripMenuItem.Image = CType(resources.GetObject("OpenFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        Me.OpenFileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenFileToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.OpenFileToolStripMenuItem.Text = "Open File..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(210, 6)
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsAllPagesTIFFToolStripMenuItem, Me.SaveAsRangeOfPagesTIFFToolStripMenuItem})
        Me.SaveAsToolStripMenuItem.Image = CType(resources.GetObject("SaveAsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'SaveAsAllPagesTIFFToolStripMenuItem
        '
        Me.SaveAsAllPagesTIFFToolStripMenuItem.Name = "SaveAsAllPagesTIFFToolStripMenuItem"
        Me.SaveAsAllPagesTIFFToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAsAllPagesTIFFToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.SaveAsAllPagesTIFFToolStripMenuItem.Text = "Save All Pages ..."
        '
        'SaveAsRangeOfPagesTIFFToolStripMenuItem
        '
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem.Name = "SaveAsRangeOfPagesTIFFToolStripMenuItem"
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                        Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem.Text = "Save Range of Pages..."
        '
        'SaveAsToolStripMenuItemAlt
        '
        Me.SaveAsToolStripMenuItemAlt.Image = CType(resources.GetObject("SaveAsToolStripMenuItemAlt.Image"), System.Drawing.Image)
        Me.SaveAsToolStripMenuItemAlt.Name = "SaveAsToolStripMenuItemAlt"
        Me.SaveAsToolStripMenuItemAlt.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAsToolStripMenuItemAlt.Size = New System.Drawing.Size(213, 22)
        Me.SaveAsToolStripMenuItemAlt.Text = "Save As..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(210, 6)
        '
        'PrintToolStripMenuItemA
        '
        Me.PrintToolStripMenuItemA.Image = CType(resources.GetObject("PrintToolStripMenuItemA.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItemA.Name = "PrintToolStripMenuItemA"
        Me.PrintToolStripMenuItemA.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItemA.Size = New System.Drawing.Size(213, 22)
        Me.PrintToolStripMenuItemA.Text = "Print..."
        '
        'PrintToolStripMenuItemB
        '
        Me.PrintToolStripMenuItemB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintAllPagesToolStripMenuItem, Me.PrintCurrentPageToolStripMenuItem})
        Me.PrintToolStripMenuItemB.Image = CType(resources.GetObject("PrintToolStripMenuItemB.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItemB.Name = "PrintToolStripMenuItemB"
        Me.PrintToolStripMenuItemB.Size = New System.Drawing.Size(213, 22)
        Me.PrintToolStripMenuItemB.Text = "Print..."
        '
        'PrintAllPagesToolStripMenuItem
        '
        Me.PrintAllPagesToolStripMenuItem.Name = "PrintAllPagesToolStripMenuItem"
        Me.PrintAllPagesToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PrintAllPagesToolStripMenuItem.Text = "Print All or Range of Pages..."
        '
        'PrintCurrentPageToolStripMenuItem
        '
        Me.PrintCurrentPageToolStripMenuItem.Name = "PrintCurrentPageToolStripMenuItem"
        Me.PrintCurrentPageToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PrintCurrentPageToolStripMenuItem.Text = "Print Current Page..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(210, 6)
        '
        'AppendFilesToolStripMenuItem
        '
        Me.AppendFilesToolStripMenuItem.Name = "AppendFilesToolStripMenuItem"
        Me.AppendFilesToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.AppendFilesToolStripMenuItem.Text = "Append Files Utility..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(210, 6)
        '
        'TIFF2PDFToolStripMenuItem
        '
        Me.TIFF2PDFToolStripMenuItem.Name = "TIFF2PDFToolStripMenuItem"
        Me.TIFF2PDFToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.TIFF2PDFToolStripMenuItem.Text = "TIFF-to-PDF Conversion..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(210, 6)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Image = CType(resources.GetObject("CloseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertPageToolStripMenuItem, Me.MovePageToolStripMenuItem, Me.ExcludePageToolStripMenuItem, Me.RotatePageToolStripMenuItem, Me.RedactionToolStripMenuItem, Me.CleanBordersToolStripMenuItem, Me.AnnotationToolStripMenuItem, Me.WatermarkToolStripMenuItem, Me.DeskewToolStripMenuItem, Me.InvertPageToolStripMenuItem, Me.FormattingToolStripMenuItem, Me.ToolStripSeparator3, Me.MultiAnnotationsToolStripMenuItem, Me.MultipageWatermarksToolStripMenuItem, Me.MultipageDeskewToolStripMenuItem, Me.MultipageBorderCleanToolStripMenuItem, Me.ToolStripSeparator7, Me.RestorePageToolStripMenuItem})
        Me.EditToolStripMenuItem.Enabled = False
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'InsertPageToolStripMenuItem
        '
        Me.InsertPageToolStripMenuItem.Image = CType(resources.GetObject("InsertPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsertPageToolStripMenuItem.Name = "InsertPageToolStripMenuItem"
        Me.InsertPageToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Insert
        Me.InsertPageToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.InsertPageToolStripMenuItem.Text = "Insert Page..."
        '
        'MovePageToolStripMenuItem
        '
        Me.MovePageToolStripMenuItem.Image = CType(resources.GetObject("MovePageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MovePageToolStripMenuItem.Name = "MovePageToolStripMenuItem"
        Me.MovePageToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MovePageToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.MovePageToolStripMenuItem.Text = "Move Page..."
        '
        'ExcludePageToolStripMenuItem
        '
        Me.ExcludePageToolStripMenuItem.Image = CType(resources.GetObject("ExcludePageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExcludePageToolStripMenuItem.Name = "ExcludePageToolStripMenuItem"
        Me.ExcludePageToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.ExcludePageToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.ExcludePageToolStripMenuItem.Text = "Exclude Page..."
        '
        'RotatePageToolStripMenuItem
        '
        Me.RotatePageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClockwiseToolStripMenuItem, Me.CounterClockwiseToolStripMenuItem, Me.UpsideToolStripMenuItem})
        Me.RotatePageToolStripMenuItem.Image = CType(resources.GetObject("RotatePageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RotatePageToolStripMenuItem.Name = "RotatePageToolStripMenuItem"
        Me.RotatePageToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.RotatePageToolStripMenuItem.Text = "Rotate Page"
        '
        'ClockwiseToolStripMenuItem
        '
        Me.ClockwiseToolStripMenuItem.Image = CType(resources.GetObject("ClockwiseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClockwiseToolStripMenuItem.Name = "ClockwiseToolStripMenuItem"
        Me.ClockwiseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.ClockwiseToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.ClockwiseToolStripMenuItem.Text = "Clockwise"
        '
        'CounterClockwiseToolStripMenuItem
        '
        Me.CounterClockwiseToolStripMenuItem.Image = CType(resources.GetObject("CounterClockwiseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CounterClockwiseToolStripMenuItem.Name = "CounterClockwiseToolStripMenuItem"
        Me.CounterClockwiseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.CounterClockwiseToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.CounterClockwiseToolStripMenuItem.Text = "Counter Clockwise"
        '
        'UpsideToolStripMenuItem
        '
        Me.UpsideToolStripMenuItem.Image = CType(resources.GetObject("UpsideToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpsideToolStripMenuItem.Name = "UpsideToolStripMenuItem"
        Me.UpsideToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.UpsideToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.UpsideToolStripMenuItem.Text = "Upside"
        '
        'RedactionToolStripMenuItem
        '
        Me.RedactionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BlackToolStripMenuItem, Me.WhiteToolStripMenuItem})
        Me.RedactionToolStripMenuItem.Image = CType(resources.GetObject("RedactionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedactionToolStripMenuItem.Name = "RedactionToolStripMenuItem"
        Me.RedactionToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.RedactionToolStripMenuItem.Text = "Redaction"
        '
        'BlackToolStripMenuItem
        '
        Me.BlackToolStripMenuItem.Image = CType(resources.GetObject("BlackToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BlackToolStripMenuItem.Name = "BlackToolStripMenuItem"
        Me.BlackToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.BlackToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.BlackToolStripMenuItem.Text = "Black-out"
        '
        'WhiteToolStripMenuItem
        '
        Me.WhiteToolStripMenuItem.Image = CType(resources.GetObject("WhiteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WhiteToolStripMenuItem.Name = "WhiteToolStripMenuItem"
        Me.WhiteToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                        Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.WhiteToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.WhiteToolStripMenuItem.Text = "White-out"
        '
        'CleanBordersToolStripMenuItem
        '
        Me.CleanBordersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WhiteoutSelectedBorderAreaToolStripMenuItem, Me.WhitefloodBlackBordersToolStripMenuItem})
        Me.CleanBordersToolStripMenuItem.Image = CType(resources.GetObject("CleanBordersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CleanBordersToolStripMenuItem.Name = "CleanBordersToolStripMenuItem"
        Me.CleanBordersToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.CleanBordersToolStripMenuItem.Text = "Clean Borders"
        '
        'WhiteoutSelectedBorderAreaToolStripMenuItem
        '
        Me.WhiteoutSelectedBorderAreaToolStripMenuItem.Image = CType(resources.GetObject("WhiteoutSelectedBorderAreaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WhiteoutSelectedBorderAreaToolStripMenuItem.Name = "WhiteoutSelectedBorderAreaToolStripMenuItem"
        Me.WhiteoutSelectedBorderAreaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.WhiteoutSelectedBorderAreaToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.WhiteoutSelectedBorderAreaToolStripMenuItem.Text = "White-out selected border area"
        '
        'WhitefloodBlackBordersToolStripMenuItem
        '
        Me.WhitefloodBlackBordersToolStripMenuItem.Image = CType(resources.GetObject("WhitefloodBlackBordersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WhitefloodBlackBordersToolStripMenuItem.Name = "WhitefloodBlackBordersToolStripMenuItem"
        Me.WhitefloodBlackBordersToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                        Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.WhitefloodBlackBordersToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.WhitefloodBlackBordersToolStripMenuItem.Text = "White-flood black borders"
        '
        'AnnotationToolStripMenuItem
        '
        Me.AnnotationToolStripMenuItem.Image = CType(resources.GetObject("AnnotationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnnotationToolStripMenuItem.Name = "AnnotationToolStripMenuItem"
        Me.AnnotationToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AnnotationToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.AnnotationToolStripMenuItem.Text = "Annotation"
        '
        'WatermarkToolStripMenuItem
        '
        Me.WatermarkToolStripMenuItem.Image = CType(resources.GetObject("WatermarkToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WatermarkToolStripMenuItem.Name = "WatermarkToolStripMenuItem"
        Me.WatermarkToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.WatermarkToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.WatermarkToolStripMenuItem.Text = "Watermark"
        '
        'DeskewToolStripMenuItem
        '
        Me.DeskewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutomaticToolStripMenuItem, Me.ManualToolStripMenuItem})
        Me.DeskewToolStripMenuItem.Image = CType(resources.GetObject("DeskewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeskewToolStripMenuItem.Name = "DeskewToolStripMenuItem"
        Me.DeskewToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.DeskewToolStripMenuItem.Text = "Deskew"
        '
        'AutomaticToolStripMenuItem
        '
        Me.AutomaticToolStripMenuItem.Image = CType(resources.GetObject("AutomaticToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AutomaticToolStripMenuItem.Name = "AutomaticToolStripMenuItem"
        Me.AutomaticToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.AutomaticToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AutomaticToolStripMenuItem.Text = "Automatic"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Image = CType(resources.GetObject("ManualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                        Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ManualToolStripMenuItem.Text = "Manual"
        '
        'InvertPageToolStripMenuItem
        '
        Me.InvertPageToolStripMenuItem.Image = CType(resources.GetObject("InvertPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InvertPageToolStripMenuItem.Name = "InvertPageToolStripMenuItem"
        Me.InvertPageToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.InvertPageToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.InvertPageToolStripMenuItem.Text = "Invert Page"
        '
        'FormattingToolStripMenuItem
        '
        Me.FormattingToolStripMenuItem.Image = CType(resources.GetObject("FormattingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FormattingToolStripMenuItem.Name = "FormattingToolStripMenuItem"
        Me.FormattingToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FormattingToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.FormattingToolStripMenuItem.Text = "Formatting"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(265, 6)
        '
        'MultiAnnotationsToolStripMenuItem
        '
        Me.MultiAnnotationsToolStripMenuItem.Image = CType(resources.GetObject("MultiAnnotationsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MultiAnnotationsToolStripMenuItem.Name = "MultiAnnotationsToolStripMenuItem"
        Me.MultiAnnotationsToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.MultiAnnotationsToolStripMenuItem.Text = "Multipage Annotations..."
        '
        'MultipageWatermarksToolStripMenuItem
        '
        Me.MultipageWatermarksToolStripMenuItem.Image = CType(resources.GetObject("MultipageWatermarksToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MultipageWatermarksToolStripMenuItem.Name = "MultipageWatermarksToolStripMenuItem"
        Me.MultipageWatermarksToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.MultipageWatermarksToolStripMenuItem.Text = "Multipage Watermarks..."
        '
        'MultipageDeskewToolStripMenuItem
        '
        Me.MultipageDeskewToolStripMenuItem.Image = CType(resources.GetObject("MultipageDeskewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MultipageDeskewToolStripMenuItem.Name = "MultipageDeskewToolStripMenuItem"
        Me.MultipageDeskewToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.MultipageDeskewToolStripMenuItem.Text = "Multipage Deskew (Auto)..."
        '
        'MultipageBorderCleanToolStripMenuItem
        '
        Me.MultipageBorderCleanToolStripMenuItem.Image = CType(resources.GetObject("MultipageBorderCleanToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MultipageBorderCleanToolStripMenuItem.Name = "MultipageBorderCleanToolStripMenuItem"
        Me.MultipageBorderCleanToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.MultipageBorderCleanToolStripMenuItem.Text = "Multipage Clean Borders (White-Fill)..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(265, 6)
        '
        'RestorePageToolStripMenuItem
        '
        Me.RestorePageToolStripMenuItem.Image = CType(resources.GetObject("RestorePageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RestorePageToolStripMenuItem.Name = "RestorePageToolStripMenuItem"
        Me.RestorePageToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.RestorePageToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.RestorePageToolStripMenuItem.Text = "Restore Page"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualSizeToolStripMenuItem, Me.SizetoFitToolStripMenuItem, Me.SizetoWidthToolStripMenuItem, Me.ToolStripSeparator11, Me.ZoomInToolStripMenuItem, Me.ZoomOutToolStripMenuItem})
        Me.ViewToolStripMenuItem.Enabled = False
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'ActualSizeToolStripMenuItem
        '
        Me.ActualSizeToolStripMenuItem.Image = CType(resources.GetObject("ActualSizeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualSizeToolStripMenuItem.Name = "ActualSizeToolStripMenuItem"
        Me.ActualSizeToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ActualSizeToolStripMenuItem.Text = "Actual Size"
        '
        'SizetoFitToolStripMenuItem
        '
        Me.SizetoFitToolStripMenuItem.Image = CType(resources.GetObject("SizetoFitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SizetoFitToolStripMenuItem.Name = "SizetoFitToolStripMenuItem"
        Me.SizetoFitToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SizetoFitToolStripMenuItem.Text = "Size-to-Fit"
        '
        'SizetoWidthToolStripMenuItem
        '
        Me.SizetoWidthToolStripMenuItem.Image = CType(resources.GetObject("SizetoWidthToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SizetoWidthToolStripMenuItem.Name = "SizetoWidthToolStripMenuItem"
        Me.SizetoWidthToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SizetoWidthToolStripMenuItem.Text = "Size-to-Width"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(147, 6)
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Image = CType(resources.GetObject("ZoomInToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        Me.ZoomInToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ZoomInToolStripMenuItem.Text = "Zoom In"
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Image = CType(resources.GetObject("ZoomOutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        Me.ZoomOutToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ZoomOutToolStripMenuItem.Text = "Zoom Out"
        '
        'PagesToolStripMenuItem
        '
        Me.PagesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirstPageToolStripMenuItem, Me.PriorPageToolStripMenuItem, Me.NextPageToolStripMenuItem, Me.LastPageToolStripMenuItem, Me.SelectPageToolStripMenuItem})
        Me.PagesToolStripMenuItem.Enabled = False
        Me.PagesToolStripMenuItem.Name = "PagesToolStripMenuItem"
        Me.PagesToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.PagesToolStripMenuItem.Text = "Pages"
        '
        'FirstPageToolStripMenuItem
        '
        Me.FirstPageToolStripMenuItem.Image = CType(resources.GetObject("FirstPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FirstPageToolStripMenuItem.Name = "FirstPageToolStripMenuItem"
        Me.FirstPageToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.FirstPageToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.FirstPageToolStripMenuItem.Text = "First Page"
        '
        'PriorPageToolStripMenuItem
        '
        Me.PriorPageToolStripMenuItem.Image = CType(resources.GetObject("PriorPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PriorPageToolStripMenuItem.Name = "PriorPageToolStripMenuItem"
        Me.PriorPageToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.PriorPageToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PriorPageToolStripMenuItem.Text = "Prior Page"
        '
        'NextPageToolStripMenuItem
        '
        Me.NextPageToolStripMenuItem.Image = CType(resources.GetObject("NextPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NextPageToolStripMenuItem.Name = "NextPageToolStripMenuItem"
        Me.NextPageToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.NextPageToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.NextPageToolStripMenuItem.Text = "Next Page"
        '
        'LastPageToolStripMenuItem
        '
        Me.LastPageToolStripMenuItem.Image = CType(resources.GetObject("LastPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LastPageToolStripMenuItem.Name = "LastPageToolStripMenuItem"
        Me.LastPageToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.LastPageToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.LastPageToolStripMenuItem.Text = "Last Page"
        '
        'SelectPageToolStripMenuItem
        '
        Me.SelectPageToolStripMenuItem.Image = CType(resources.GetObject("SelectPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SelectPageToolStripMenuItem.Name = "SelectPageToolStripMenuItem"
        Me.SelectPageToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.SelectPageToolStripMenuItem.Text = "Select Page"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.ToolStripSeparator15, Me.AboutToolStripMenuItem, Me.ToolStripSeparator17, Me.RegisterToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Image = CType(resources.GetObject("HelpToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.HelpToolStripMenuItem1.Text = "Help..."
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(134, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(134, 6)
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Image = CType(resources.GetObject("RegisterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.RegisterToolStripMenuItem.Text = "Register..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOpenFile, Me.ToolStripButtonSaveFile, Me.ToolStripButtonActual, Me.ToolStripButtonWidth, Me.ToolStripButtonFit, Me.ToolStripButtonZoomin, Me.ToolStripButtonZoomout, Me.ToolStripSeparatorPages, Me.ToolStripLabelPages, Me.ToolStripButtonPagesFirst, Me.ToolStripButtonPagesPrior, Me.ToolStripButtonPagesNext, Me.ToolStripButtonPagesLast, Me.ToolStripButtonPagesSelect})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(962, 25)
        Me.ToolStrip1.TabIndex = 45
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonOpenFile
        '
        Me.ToolStripButtonOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOpenFile.Image = CType(resources.GetObject("ToolStripButtonOpenFile.Image"), System.Drawing.Image)
        Me.ToolStripButtonOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpenFile.Name = "ToolStripButtonOpenFile"
        Me.ToolStripButtonOpenFile.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonOpenFile.Tag = "Open"
        Me.ToolStripButtonOpenFile.Text = "ToolStripButton1"
        Me.ToolStripButtonOpenFile.ToolTipText = "Open File"
        '
        'ToolStripButtonSaveFile
        '
        Me.ToolStripButtonSaveFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSaveFile.Enabled = False
        Me.ToolStripButtonSaveFile.Image = CType(resources.GetObject("ToolStripButtonSaveFile.Image"), System.Drawing.Image)
        Me.ToolStripButtonSaveFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSaveFile.Name = "ToolStripButtonSaveFile"
        Me.ToolStripButtonSaveFile.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSaveFile.Tag = ""
        Me.ToolStripButtonSaveFile.ToolTipText = "Save the File"
        '
        'ToolStripButtonActual
        '
        Me.ToolStripButtonActual.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonActual.Enabled = False
        Me.ToolStripButtonActual.Image = CType(resources.GetObject("ToolStripButtonActual.Image"), System.Drawing.Image)
        Me.ToolStripButtonActual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonActual.Name = "ToolStripButtonActual"
        Me.ToolStripButtonActual.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonActual.Tag = "Actual"
        Me.ToolStripButtonActual.Text = "ToolStripButton7"
        Me.ToolStripButtonActual.ToolTipText = "Display Actual Size"
        '
        'ToolStripButtonWidth
        '
        Me.ToolStripButtonWidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonWidth.Enabled = False
        Me.ToolStripButtonWidth.Image = CType(resources.GetObject("ToolStripButtonWidth.Image"), System.Drawing.Image)
        Me.ToolStripButtonWidth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWidth.Name = "ToolStripButtonWidth"
        Me.ToolStripButtonWidth.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonWidth.Tag = "Width"
        Me.ToolStripButtonWidth.Text = "ToolStripButton8"
        Me.ToolStripButtonWidth.ToolTipText = "Display Size to Width"
        '
        'ToolStripButtonFit
        '
        Me.ToolStripButtonFit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFit.Enabled = False
        Me.ToolStripButtonFit.Image = CType(resources.GetObject("ToolStripButtonFit.Image"), System.Drawing.Image)
        Me.ToolStripButtonFit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFit.Name = "ToolStripButtonFit"
        Me.ToolStripButtonFit.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonFit.Tag = "Fit"
        Me.ToolStripButtonFit.Text = "ToolStripButton9"
        Me.ToolStripButtonFit.ToolTipText = "Display Size to Fit"
        '
        'ToolStripButtonZoomin
        '
        Me.ToolStripButtonZoomin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomin.Enabled = False
        Me.ToolStripButtonZoomin.Image = CType(resources.GetObject("ToolStripButtonZoomin.Image"), System.Drawing.Image)
        Me.ToolStripButtonZoomin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomin.Name = "ToolStripButtonZoomin"
        Me.ToolStripButtonZoomin.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonZoomin.Tag = "Zoomin"
        Me.ToolStripButtonZoomin.Text = "ToolStripButton10"
        Me.ToolStripButtonZoomin.ToolTipText = "Zoom In"
        '
        'ToolStripButtonZoomout
        '
        Me.ToolStripButtonZoomout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomout.Enabled = False
        Me.ToolStripButtonZoomout.Image = CType(resources.GetObject("ToolStripButtonZoomout.Image"), System.Drawing.Image)
        Me.ToolStripButtonZoomout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomout.Name = "ToolStripButtonZoomout"
        Me.ToolStripButtonZoomout.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonZoomout.Tag = "Zoomout"
        Me.ToolStripButtonZoomout.Text = "ToolStripButton11"
        Me.ToolStripButtonZoomout.ToolTipText = "Zoom Out"
        '
        'ToolStripSeparatorPages
        '
        Me.ToolStripSeparatorPages.Name = "ToolStripSeparatorPages"
        Me.ToolStripSeparatorPages.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabelPages
        '
        Me.ToolStripLabelPages.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripLabelPages.Name = "ToolStripLabelPages"
        Me.ToolStripLabelPages.Size = New System.Drawing.Size(39, 22)
        Me.ToolStripLabelPages.Text = " Pages"
        Me.ToolStripLabelPages.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripButtonPagesFirst
        '
        Me.ToolStripButtonPagesFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPagesFirst.Enabled = False
        Me.ToolStripButtonPagesFirst.Image = CType(resources.GetObject("ToolStripButtonPagesFirst.Image"), System.Drawing.Image)
        Me.ToolStripButtonPagesFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPagesFirst.Name = "ToolStripButtonPagesFirst"
        Me.ToolStripButtonPagesFirst.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPagesFirst.Text = "ToolStripButton1"
        Me.ToolStripButtonPagesFirst.ToolTipText = "First Page"
        '
        'ToolStripButtonPagesPrior
        '
        Me.ToolStripButtonPagesPrior.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPagesPrior.Enabled = False
        Me.ToolStripButtonPagesPrior.Image = CType(resources.GetObject("ToolStripButtonPagesPrior.Image"), System.Drawing.Image)
        Me.ToolStripButtonPagesPrior.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPagesPrior.Name = "ToolStripButtonPagesPrior"
        Me.ToolStripButtonPagesPrior.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPagesPrior.Text = "ToolStripButton2"
        Me.ToolStripButtonPagesPrior.ToolTipText = "Prior Page"
        '
        'ToolStripButtonPagesNext
        '
        Me.ToolStripButtonPagesNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPagesNext.Enabled = False
        Me.ToolStripButtonPagesNext.Image = CType(resources.GetObject("ToolStripButtonPagesNext.Image"), System.Drawing.Image)
        Me.ToolStripButtonPagesNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPagesNext.Name = "ToolStripButtonPagesNext"
        Me.ToolStripButtonPagesNext.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPagesNext.Text = "ToolStripButton3"
        Me.ToolStripButtonPagesNext.ToolTipText = "Next Page"
        '
        'ToolStripButtonPagesLast
        '
        Me.ToolStripButtonPagesLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPagesLast.Enabled = False
        Me.ToolStripButtonPagesLast.Image = CType(resources.GetObject("ToolStripButtonPagesLast.Image"), System.Drawing.Image)
        Me.ToolStripButtonPagesLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPagesLast.Name = "ToolStripButtonPagesLast"
        Me.ToolStripButtonPagesLast.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPagesLast.Text = "ToolStripButton4"
        Me.ToolStripButtonPagesLast.ToolTipText = "Last Page"
        '
        'ToolStripButtonPagesSelect
        '
        Me.ToolStripButtonPagesSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPagesSelect.Enabled = False
        Me.ToolStripButtonPagesSelect.Image = CType(resources.GetObject("ToolStripButtonPagesSelect.Image"), System.Drawing.Image)
        Me.ToolStripButtonPagesSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPagesSelect.Name = "ToolStripButtonPagesSelect"
        Me.ToolStripButtonPagesSelect.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPagesSelect.Text = "ToolStripButton5"
        Me.ToolStripButtonPagesSelect.ToolTipText = "Select a Page"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.Panel3.Location = New System.Drawing.Point(680, 393)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(138, 226)
        Me.Panel3.TabIndex = 46
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabelCounter, Me.ToolStripStatusLabelSize, Me.ToolStripStatusLabelPage, Me.ToolStripStatusLabelName})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 690)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(962, 22)
        Me.StatusStrip1.TabIndex = 47
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabelCounter
        '
        Me.ToolStripStatusLabelCounter.Name = "ToolStripStatusLabelCounter"
        Me.ToolStripStatusLabelCounter.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelSize
        '
        Me.ToolStripStatusLabelSize.Margin = New System.Windows.Forms.Padding(16, 3, 0, 2)
        Me.ToolStripStatusLabelSize.Name = "ToolStripStatusLabelSize"
        Me.ToolStripStatusLabelSize.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelPage
        '
        Me.ToolStripStatusLabelPage.Margin = New System.Windows.Forms.Padding(16, 3, 0, 2)
        Me.ToolStripStatusLabelPage.Name = "ToolStripStatusLabelPage"
        Me.ToolStripStatusLabelPage.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelName
        '
        Me.ToolStripStatusLabelName.Margin = New System.Windows.Forms.Padding(16, 3, 0, 2)
        Me.ToolStripStatusLabelName.Name = "ToolStripStatusLabelName"
        Me.ToolStripStatusLabelName.Size = New System.Drawing.Size(0, 17)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NextPageToolStripMenuItem1, Me.PreviousPageToolStripMenuItem, Me.SelectAPageToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(154, 70)
        '
        'NextPageToolStripMenuItem1
        '
        Me.NextPageToolStripMenuItem1.Enabled = False
        Me.NextPageToolStripMenuItem1.Image = CType(resources.GetObject("NextPageToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.NextPageToolStripMenuItem1.Name = "NextPageToolStripMenuItem1"
        Me.NextPageToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.NextPageToolStripMenuItem1.Text = "Next Page"
        '
        'PreviousPageToolStripMenuItem
        '
        Me.PreviousPageToolStripMenuItem.Enabled = False
        Me.PreviousPageToolStripMenuItem.Image = CType(resources.GetObject("PreviousPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PreviousPageToolStripMenuItem.Name = "PreviousPageToolStripMenuItem"
        Me.PreviousPageToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.PreviousPageToolStripMenuItem.Text = "Previous Page"
        '
        'SelectAPageToolStripMenuItem
        '
        Me.SelectAPageToolStripMenuItem.Enabled = False
        Me.SelectAPageToolStripMenuItem.Image = CType(resources.GetObject("SelectAPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SelectAPageToolStripMenuItem.Name = "SelectAPageToolStripMenuItem"
        Me.SelectAPageToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.SelectAPageToolStripMenuItem.Text = "Select a Page"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(226, 630)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(115, 82)
        Me.ListBox1.TabIndex = 48
        '
        'ContextMenuStripRotate
        '
        Me.ContextMenuStripRotate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem90, Me.ToolStripMenuItem270, Me.ToolStripMenuItem180})
        Me.ContextMenuStripRotate.Name = "ContextMenuStripRotate"
        Me.ContextMenuStripRotate.Size = New System.Drawing.Size(226, 70)
        '
        'ToolStripMenuItem90
        '
        Me.ToolStripMenuItem90.Image = CType(resources.GetObject("ToolStripMenuItem90.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem90.Name = "ToolStripMenuItem90"
        Me.ToolStripMenuItem90.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem90.Size = New System.Drawing.Size(225, 22)
        Me.ToolStripMenuItem90.Text = "Clockwise"
        '
        'ToolStripMenuItem270
        '
        Me.ToolStripMenuItem270.Image = CType(resources.GetObject("ToolStripMenuItem270.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem270.Name = "ToolStripMenuItem270"
        Me.ToolStripMenuItem270.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem270.Size = New System.Drawing.Size(225, 22)
        Me.ToolStripMenuItem270.Text = "Counter-Clockwise"
        '
        'ToolStripMenuItem180
        '
        Me.ToolStripMenuItem180.Image = CType(resources.GetObject("ToolStripMenuItem180.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem180.Name = "ToolStripMenuItem180"
        Me.ToolStripMenuItem180.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem180.Size = New System.Drawing.Size(225, 22)
        Me.ToolStripMenuItem180.Text = "Upside"
        '
        'ContextMenuStripRedaction
        '
        Me.ContextMenuStripRedaction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemBlack, Me.ToolStripMenuItemWhite, Me.ToolStripSeparatorUndo, Me.ConfirmUnconfirmedRedactionToolStripMenuItem, Me.ToolStripSeparatorUndo1, Me.UndoLastUnconfirmedRedactionToolStripMenuItem, Me.ToolStripSeparatorUndo2, Me.UndoAllUnconfirmedRedactionsToolStripMenuItem})
        Me.ContextMenuStripRedaction.Name = "ContextMenuStripRedaction"
        Me.ContextMenuStripRedaction.Size = New System.Drawing.Size(223, 132)
        '
        'ToolStripMenuItemBlack
        '
        Me.ToolStripMenuItemBlack.Image = CType(resources.GetObject("ToolStripMenuItemBlack.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemBlack.Name = "ToolStripMenuItemBlack"
        Me.ToolStripMenuItemBlack.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemBlack.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItemBlack.Text = "Black-out"
        '
        'ToolStripMenuItemWhite
        '
        Me.ToolStripMenuItemWhite.Image = CType(resources.GetObject("ToolStripMenuItemWhite.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemWhite.Name = "ToolStripMenuItemWhite"
        Me.ToolStripMenuItemWhite.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                        Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemWhite.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItemWhite.Text = "White-out"
        '
        'ToolStripSeparatorUndo
        '
        Me.ToolStripSeparatorUndo.Name = "ToolStripSeparatorUndo"
        Me.ToolStripSeparatorUndo.Size = New System.Drawing.Size(219, 6)
        '
        'ConfirmUnconfirmedRedactionToolStripMenuItem
        '
        Me.ConfirmUnconfirmedRedactionToolStripMenuItem.Name = "ConfirmUnconfirmedRedactionToolStripMenuItem"
        Me.ConfirmUnconfirmedRedactionToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.ConfirmUnconfirmedRedactionToolStripMenuItem.Text = "Accept pending Redactions"
        '
        'ToolStripSeparatorUndo1
        '
        Me.ToolStripSeparatorUndo1.Name = "ToolStripSeparatorUndo1"
        Me.ToolStripSeparatorUndo1.Size = New System.Drawing.Size(219, 6)
        '
        'UndoLastUnconfirmedRedactionToolStripMenuItem
        '
        Me.UndoLastUnconfirmedRedactionToolStripMenuItem.Image = CType(resources.GetObject("UndoLastUnconfirmedRedactionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoLastUnconfirmedRedactionToolStripMenuItem.Name = "UndoLastUnconfirmedRedactionToolStripMenuItem"
        Me.UndoLastUnconfirmedRedactionToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.UndoLastUnconfirmedRedactionToolStripMenuItem.Text = "Undo last pending Redaction"
        '
        'ToolStripSeparatorUndo2
        '
        Me.ToolStripSeparatorUndo2.Name = "ToolStripSeparatorUndo2"
        Me.ToolStripSeparatorUndo2.Size = New System.Drawing.Size(219, 6)
        '
        'UndoAllUnconfirmedRedactionsToolStripMenuItem
        '
        Me.UndoAllUnconfirmedRedactionsToolStripMenuItem.Image = CType(resources.GetObject("UndoAllUnconfirmedRedactionsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoAllUnconfirmedRedactionsToolStripMenuItem.Name = "UndoAllUnconfirmedRedactionsToolStripMenuItem"
        Me.UndoAllUnconfirmedRedactionsToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.UndoAllUnconfirmedRedactionsToolStripMenuItem.Text = "Undo all pending Redactions"
        '
        'ContextMenuStripDeskew
        '
        Me.ContextMenuStripDeskew.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAuto, Me.ToolStripMenuItemManual})
        Me.ContextMenuStripDeskew.Name = "ContextMenuStripDeskew"
        Me.ContextMenuStripDeskew.Size = New System.Drawing.Size(180, 48)
        '
        'ToolStripMenuItemAuto
        '
        Me.ToolStripMenuItemAuto.Image = CType(resources.GetObject("ToolStripMenuItemAuto.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAuto.Name = "ToolStripMenuItemAuto"
        Me.ToolStripMenuItemAuto.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemAuto.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemAuto.Text = "Automatic"
        '
        'ToolStripMenuItemManual
        '
        Me.ToolStripMenuItemManual.Image = CType(resources.GetObject("ToolStripMenuItemManual.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemManual.Name = "ToolStripMenuItemManual"
        Me.ToolStripMenuItemManual.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                        Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemManual.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemManual.Text = "Manual"
        '
        'LabelInfo
        '
        Me.LabelInfo.AutoSize = True
        Me.LabelInfo.BackColor = System.Drawing.SystemColors.Control
        Me.LabelInfo.Location = New System.Drawing.Point(6, 18)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(57, 13)
        Me.LabelInfo.TabIndex = 62
        Me.LabelInfo.Text = "Image Info"
        '
        'ContextMenuStripBorderClean
        '
        Me.ContextMenuStripBorderClean.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemWhiteBorders, Me.ToolStripMenuItemWhiteFlood})
        Me.ContextMenuStripBorderClean.Name = "ContextMenuStripBorderClean"
        Me.ContextMenuStripBorderClean.Size = New System.Drawing.Size(275, 48)
        '
        'ToolStripMenuItemWhiteBorders
        '
        Me.ToolStripMenuItemWhiteBorders.Image = CType(resources.GetObject("ToolStripMenuItemWhiteBorders.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemWhiteBorders.Name = "ToolStripMenuItemWhiteBorders"
        Me.ToolStripMenuItemWhiteBorders.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemWhiteBorders.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItemWhiteBorders.Text = "White-out selected border area"
        '
        'ToolStripMenuItemWhiteFlood
        '
        Me.ToolStripMenuItemWhiteFlood.Image = CType(resources.GetObject("ToolStripMenuItemWhiteFlood.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemWhiteFlood.Name = "ToolStripMenuItemWhiteFlood"
        Me.ToolStripMenuItemWhiteFlood.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                        Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemWhiteFlood.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItemWhiteFlood.Text = "White-flood black borders"
        '
        'PanelOptions
        '
        Me.PanelOptions.Controls.Add(Me.ButtonInsertPage)
        Me.PanelOptions.Controls.Add(Me.ButtonMovePage)
        Me.PanelOptions.Controls.Add(Me.ButtonExcludePage)
        Me.PanelOptions.Controls.Add(Me.ButtonInvert)
        Me.PanelOptions.Controls.Add(Me.ButtonRotate)
        Me.PanelOptions.Controls.Add(Me.ButtonRedaction)
        Me.PanelOptions.Controls.Add(Me.ButtonDeskew)
        Me.PanelOptions.Controls.Add(Me.ButtonBorders)
        Me.PanelOptions.Controls.Add(Me.ButtonRestore)
        Me.PanelOptions.Controls.Add(Me.ButtonFormat)
        Me.PanelOptions.Controls.Add(Me.ButtonWatermark)
        Me.PanelOptions.Controls.Add(Me.ButtonAnnotation)
        Me.PanelOptions.Enabled = False
        Me.PanelOptions.Location = New System.Drawing.Point(174, 56)
        Me.PanelOptions.Name = "PanelOptions"
        Me.PanelOptions.Size = New System.Drawing.Size(132, 419)
        Me.PanelOptions.TabIndex = 63
        '
        'ContextMenuStripThumbnails
        '
        Me.ContextMenuStripThumbnails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemExcludePage, Me.ToolStripMenuItemMovePage, Me.ToolStripSeparator2, Me.MoveToNextBlankPageToolStripMenuItem})
        Me.ContextMenuStripThumbnails.Name = "ContextMenuStripThumbnails"
        Me.ContextMenuStripThumbnails.Size = New System.Drawing.Size(237, 76)
        '
        'ToolStripMenuItemExcludePage
        '
        Me.ToolStripMenuItemExcludePage.Image = CType(resources.GetObject("ToolStripMenuItemExcludePage.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemExcludePage.Name = "ToolStripMenuItemExcludePage"
        Me.ToolStripMenuItemExcludePage.Size = New System.Drawing.Size(236, 22)
        Me.ToolStripMenuItemExcludePage.Text = "Exclude Page"
        '
        'ToolStripMenuItemMovePage
        '
        Me.ToolStripMenuItemMovePage.Image = CType(resources.GetObject("ToolStripMenuItemMovePage.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemMovePage.Name = "ToolStripMenuItemMovePage"
        Me.ToolStripMenuItemMovePage.Size = New System.Drawing.Size(236, 22)
        Me.ToolStripMenuItemMovePage.Text = "Move Page"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(233, 6)
        '
        'MoveToNextBlankPageToolStripMenuItem
        '
        Me.MoveToNextBlankPageToolStripMenuItem.Image = CType(resources.GetObject("MoveToNextBlankPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveToNextBlankPageToolStripMenuItem.Name = "MoveToNextBlankPageToolStripMenuItem"
        Me.MoveToNextBlankPageToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.MoveToNextBlankPageToolStripMenuItem.Text = "Find and Go to Next Blank Page"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox1.Controls.Add(Me.LabelInfo)
        Me.GroupBox1.Location = New System.Drawing.Point(166, 481)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(140, 96)
        Me.GroupBox1.TabIndex = 64
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Page Information"
        '
        'ContextMenuConfirmTripple
        '
        Me.ContextMenuConfirmTripple.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AcceptCompleteToolStripMenuItem, Me.AcceptContinueToolStripMenuItem, Me.ToolStripSeparator4, Me.CancelToolStripMenuItem})
        Me.ContextMenuConfirmTripple.Name = "ContextMenuConfirmTripple"
        Me.ContextMenuConfirmTripple.Size = New System.Drawing.Size(216, 76)
        '
        'AcceptCompleteToolStripMenuItem
        '
        Me.AcceptCompleteToolStripMenuItem.Name = "AcceptCompleteToolStripMenuItem"
        Me.AcceptCompleteToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.AcceptCompleteToolStripMenuItem.Text = "Accept (Complete)"
        '
        'AcceptContinueToolStripMenuItem
        '
        Me.AcceptContinueToolStripMenuItem.Name = "AcceptContinueToolStripMenuItem"
        Me.AcceptContinueToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.AcceptContinueToolStripMenuItem.Text = "Continue, more Redactions"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(212, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel this Redaction"
        '
        'PrintDialog2
        '
        Me.PrintDialog2.UseEXDialog = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(164, 584)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Label1"
        '
        'LabelStop
        '
        Me.LabelStop.AutoSize = True
        Me.LabelStop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabelStop.Location = New System.Drawing.Point(171, 677)
        Me.LabelStop.Name = "LabelStop"
        Me.LabelStop.Size = New System.Drawing.Size(39, 13)
        Me.LabelStop.TabIndex = 66
        Me.LabelStop.Text = "Label2"
        Me.LabelStop.Visible = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScale = False
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(962, 712)
        Me.Controls.Add(Me.LabelStop)
        Me.Controls.Add(Me.PanelOptions)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.LinkLabelLorlaTra)
        Me.Controls.Add(Me.TextUtility)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBoxThumbnails)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxThumbnails.ResumeLayout(False)
        CType(Me.Page5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStripRotate.ResumeLayout(False)
        Me.ContextMenuStripRedaction.ResumeLayout(False)
        Me.ContextMenuStripDeskew.ResumeLayout(False)
        Me.ContextMenuStripBorderClean.ResumeLayout(False)
        Me.PanelOptions.ResumeLayout(False)
        Me.ContextMenuStripThumbnails.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuConfirmTripple.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriorPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOpenFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonActual As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonWidth As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonFit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonZoomin As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonZoomout As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparatorPages As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabelPages As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButtonPagesFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPagesPrior As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPagesNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPagesLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPagesSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelSize As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelPage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NextPageToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonMovePage As System.Windows.Forms.Button
    Friend WithEvents ButtonExcludePage As System.Windows.Forms.Button
    Friend WithEvents ButtonInsertPage As System.Windows.Forms.Button
    Friend WithEvents ButtonInvert As System.Windows.Forms.Button
    Friend WithEvents ButtonRotate As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripRotate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem270 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem180 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonRedaction As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripRedaction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ButtonBorders As System.Windows.Forms.Button
    Friend WithEvents ButtonAnnotation As System.Windows.Forms.Button
    Friend WithEvents ButtonWatermark As System.Windows.Forms.Button
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents ButtonDeskew As System.Windows.Forms.Button
    Friend WithEvents ButtonFormat As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripDeskew As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStripBorderClean As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemWhiteBorders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemWhiteFlood As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelOptions As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStripThumbnails As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemExcludePage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMovePage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MoveToNextBlankPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcludePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotatePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedactionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CleanBordersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnnotationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WatermarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeskewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvertPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormattingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RestorePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClockwiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CounterClockwiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpsideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WhiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WhiteoutSelectedBorderAreaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WhitefloodBlackBordersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItemAlt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabelCounter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuConfirmTripple As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AcceptCompleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcceptContinueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorUndo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoLastUnconfirmedRedactionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoAllUnconfirmedRedactionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorUndo2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConfirmUnconfirmedRedactionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorUndo1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItemB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog2 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintCurrentPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintAllPagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItemA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultiAnnotationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipageWatermarksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipageDeskewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipageBorderCleanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TIFF2PDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelStop As System.Windows.Forms.Label
    Friend WithEvents AppendFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinkLabelLorlaTra As System.Windows.Forms.LinkLabel
End Class

Partial Class Form1
    Inherits System.Windows.Forms.Form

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

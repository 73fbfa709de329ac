Partial Class frmLddWindow
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuZoomIncrease As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoomDecrease As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoom As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSSI_Examples As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLscHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOverview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents seperator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAboutSS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents txtEquation As System.Windows.Forms.RichTextBox
End Class

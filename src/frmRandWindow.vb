''' <summary>
''' The Random Generator tool window.
''' </summary>
Friend Class frmRandWindow
    Inherits System.Windows.Forms.Form
    Friend WithEvents txtResult As New System.Windows.Forms.RichTextBox
End Class

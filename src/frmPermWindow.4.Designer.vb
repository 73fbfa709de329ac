Partial Class frmPermWindow
    Inherits System.Windows.Forms.Form

End Class

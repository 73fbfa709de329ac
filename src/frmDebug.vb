''' <summary>
''' Code side of the diagnostic text window; its controls come from the designer.
''' </summary>
Friend Class frmDebug

End Class

''' <summary>
''' Code side of the modal message box that SubCommon.MBox fills, sizes and shows; its buttons
''' close it through their DialogResult.
''' </summary>
Friend Class frmMBox

End Class

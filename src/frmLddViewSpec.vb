''' <summary>
''' Code side of the non-modal, read-only viewer of the design file that the Logic Designer
''' fills and refreshes.
''' </summary>
Friend Class frmLddViewSpec

End Class

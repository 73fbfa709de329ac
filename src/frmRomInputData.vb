''' <summary>
''' Code side of the dialog that asks whether to edit a ROM's input names (Yes) or its data (No).
''' </summary>
Friend Class frmRomInputData

End Class

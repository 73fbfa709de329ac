Option Strict Off
Option Explicit On
''' <summary>
''' Code side of the dialog that asks whether to edit a ROM's input names (Yes) or its data (No).
''' </summary>
Friend Class frmRomInputData

    ''' <summary>
    ''' The dialog opens on the Space key of the schematic; the text box, not a button, takes the
    ''' focus, so the release of that key cannot press a button.
    ''' </summary>
    Private Sub frmRomInputData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ActiveControl = txtHelp
    End Sub
End Class

Option Strict Off
Option Explicit On
''' <summary>
''' Synthesis run of the Logic Designer - Auto window and of the batch mode "syn".
''' </summary>
Module SYN_Main
    Friend Sub SYN_1(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
    End Sub

    Friend Sub SYN_2(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef QPC1 As Long)
    End Sub

    Friend Sub Set_Put_Line_Mode(ByRef BufRec As BufferRecord)
    End Sub
End Module

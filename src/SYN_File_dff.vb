Option Strict Off
Option Explicit On
Module SYN_File_dff
    ''' <summary>
    ''' Adds a dff part with Data signal type through Insert_part.
    ''' </summary>
    Friend Sub Insert_dff(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        Insert_part(spec, buff, Logic_Primitive_type.dff, Signal_type_type.Data)

    End Sub

End Module

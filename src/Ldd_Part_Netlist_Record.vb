''' <summary>
''' Holds Part_Netlist_Record, which pairs one part's netlist text with the sink part it references,
''' both stored as strings.
''' </summary>
Module Ldd_Part_Netlist_Record

    Friend Structure Part_Netlist_Record

        '==================================================

        ' Netlist
        ' Sink_part

        ' Netlist is the input_netlist.  Sink_part is a IDX part number

        Dim Netlist As String ' LDD netlist from 1 part.
        Dim Sink_part As String ' part number referenced.

        ''' <summary>
        ''' Both fields start as empty strings rather than Nothing.
        ''' </summary>
        Friend Sub Initialize()

            Netlist = ""
            Sink_part = ""

        End Sub

        '==================================================

    End Structure

End Module

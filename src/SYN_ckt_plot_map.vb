Option Strict Off
Option Explicit On

Partial Module SYN_Ckt_plot
    ''' <summary>
    ''' Places one part's symbol and wires into the map that Plot_Circuit prints; returns the
    ''' number of map lines its inputs take.
    ''' </summary>
    Private Function Load_Map_with_Part(ByRef spec As SpecRecord, ByVal Map_line_length As Integer, ByRef Print_Map_array() As String, ByRef map_field_num As Integer, ByRef first_line_min As Integer, ByRef part_num As Integer, ByRef Boolean_expression() As String, ByRef Boolean_part_plot_order() As Integer, ByRef Boolean_part_plot_order_count As Integer, ByRef Boolean_Trace_Back_Part_in_Progress() As Boolean, ByRef first_line_min_sav As Integer, ByRef Map_field() As MapRecord, ByRef Map_load_order_of_Parts_list() As Integer, ByRef Netlist_name() As String, ByRef Part_used_count As Integer, ByRef perm_number_cp() As Integer, ByRef Print_map_Line_is_active() As Boolean) As Integer
        Return 0
    End Function
End Module

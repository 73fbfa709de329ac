''' <summary>
''' The library of parts (Initialize_Constants): the part table that a PARTS list is checked
''' against, and the MSI models that the simulator expands into primitives.
''' </summary>
Public Class PartsLibraryTests

    <Fact>
    Public Sub A_PARTS_list_of_library_parts_expands_to_their_primitives()
        ' All 16 library parts with their 156 inputs at L: the ALU8 comes last, after 263 primitives
        ' of the others, so its zero flag (sub-part 9) is net 1 + 263 + 9.
        Dim out As String = Run_Batch("sim", "PARTS ROM4_0 RAM4 jkff LS74 LS138 LS148 LS151 LS153 LS157 LS163 LS164 LS181 LS193 LS194 LS273 ALU8 output" & vbLf &
            "NETLIST " & Replace(Space(156), " ", "L ") & "273" & vbLf &
            "IN_OUT_SIGNALS" & vbLf & " A 01;" & vbLf & " Z 11;" & vbLf & "END_OF_SPEC" & vbLf)
        Assert.Contains("Circuit Output meets the Input specification", out)

        out = Run_Batch("sim", "PARTS LS999 output" & vbLf & "NETLIST 1 1" & vbLf & "IN_OUT_SIGNALS" & vbLf &
                      " A 01;" & vbLf & " Y 01;" & vbLf & "END_OF_SPEC" & vbLf)
        Assert.Contains("illegal part type ""LS999""", out)
    End Sub

    ''' <summary>ALU8 select 9 (A \ B) with B all at L: its outputs are x, where the division threw
    ''' and the batch run stopped at its error box.</summary>
    <Fact>
    Public Sub ALU8_division_by_zero_gives_x()
        Dim out As String = Run_Batch("sim", "OPTIONS  WAVEFORM_1" & vbLf & "PARTS    ALU8  output" & vbLf &
            "NETLIST  1,L,L,L,L,L,L,L,L,L,L,L,L,L,L,L,H,L,L,H  2" & vbLf & "IN_OUT_SIGNALS" & vbLf &
            " A 01;" & vbLf & " Y xx;" & vbLf & "END_OF_SPEC" & vbLf)
        Assert.Matches("output +xx; +output bits", out)
    End Sub

    <Fact>
    Public Sub LS138_decodes_its_select_inputs_while_enabled()
        Dim out As String = Run_Batch("sim", "PARTS    LS138  output" & vbLf &
            "NETLIST  1,2,3,4,5,6" & vbLf & "         7 8 9 10" & vbLf & "IN_OUT_SIGNALS" & vbLf &
            " G1   1111111101;" & vbLf & " G2A  0000000010;" & vbLf & " G2B  0000000000;" & vbLf &
            " A    0101010101;" & vbLf & " B    0011001100;" & vbLf & " C    0000111100;" & vbLf &
            " Y(0:3) EDB7FFFFFD;" & vbLf & "END_OF_SPEC" & vbLf)
        Assert.Contains("Circuit Output meets the Input specification", out)
    End Sub

    <Fact>
    Public Sub LS163_clears_counts_holds_and_loads_on_the_clock()
        Dim out As String = Run_Batch("sim", "PARTS    LS163  output" & vbLf &
            "NETLIST  1,2,3,4,5,6,7,8,9" & vbLf & "         10 11 12 13" & vbLf & "IN_OUT_SIGNALS" & vbLf &
            " D(0:3)  0000000000000000000000999999;" & vbLf &
            " ENT     1111111111111111111111111111;" & vbLf &
            " ENP     1111111111111111111100111111;" & vbLf &
            " LOAD    1111111111111111111111001111;" & vbLf &
            " Clk     0101010101010101010101010101;" & vbLf &
            " CLR     0011111111111111111111111100;" & vbLf &
            " Q(0:3)  x001122334455667788999999AA0;" & vbLf & "END_OF_SPEC" & vbLf)
        Assert.Contains("Circuit Output meets the Input specification", out)
    End Sub
End Class

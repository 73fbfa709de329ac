''' <summary>
''' Logic Simulator: the batch job "sim FILE", Go in the simulator window and the flip-flop rules.
''' </summary>
Public Class SimulatorTests
    Friend Const Majority_spec As String =
        "PARTS    nand=3  nand3  output" & vbCrLf &
        "NETLIST  1,2  2,3  1,3  4,5,6  7" & vbCrLf &
        "IN_OUT_SIGNALS" & vbCrLf &
        " A  01010101;" & vbCrLf &
        " B  00110011;" & vbCrLf &
        " C  00001111;" & vbCrLf &
        " M  00010111;" & vbCrLf &
        "END_OF_SPEC" & vbCrLf

    <Fact>
    Public Sub Batch_sim_writes_equation_circuit_waveforms_and_verdict()
        Dim out As String = Run_Batch("sim", Majority_spec)
        Assert.Contains("output = not (not (A and B) and not (B and C) and not (A and C));", out)
        Assert.Contains("7 >> output", out)
        Assert.Contains("nand_7", out)
        Assert.Contains("Circuit Output meets the Input specification", out)
    End Sub

    ' dff_cp pins D, clock, -clr, -pre. Tics: rise takes D of the tic before (2, 6, 8, 14), a fall
    ' holds (7), -clr at 4 clears, -pre at 9 presets, x at D taken by the rise of 12 gives x. The
    ' comparison word expects 1 at tic 14 where the flip-flop gives 0.
    <Fact>
    Public Sub Flip_flop_takes_data_on_rising_edge_clear_preset_and_unknown()
        Dim out As String = Run_Batch("sim",
            "OPTIONS  WAVEFORM_1" & vbCrLf &
            "PARTS    dff_cp  output" & vbCrLf &
            "NETLIST  1,2,3,4  5" & vbCrLf &
            "IN_OUT_SIGNALS" & vbCrLf &
            " D   1101 1100 00xx 00;" & vbCrLf &
            " C   0100 0101 0001 01;" & vbCrLf &
            " R   1110 1111 1111 11;" & vbCrLf &
            " S   1111 1111 0111 11;" & vbCrLf &
            " Q   x110 0110 111x x1;" & vbCrLf &
            "END_OF_SPEC" & vbCrLf)
        Assert.Matches("output +[01x]1100110111xx0; +output bits", out)
        Assert.Contains("Output mismatch at tic 14", out)
    End Sub
End Class

''' <summary>Go in the simulator window, in this process (it sets the program's globals).</summary>
<Collection("SSolver globals")>
Public Class SimulatorWindowTests
    ''' <summary>The simulator window on the majority spec, shown, before its first Go.</summary>
    Private Shared Function Sim_Window() As frmSimWindow
        Dim spec_file As String = Path.Combine(New_Install(), "majority.txt")
        File.WriteAllText(spec_file, SimulatorTests.Majority_spec)
        Command_Line_App = False
        Set_Up_Globals()
        Set_Config("32=False", "33=4", "35=344", "36=True", "37=False", "38=True", "39=True", "40=True",
                   "43=False", "163=0", "164=0", "165=900", "166=700")
        Str_Config(34) = spec_file
        Dim form As New frmSimWindow
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub Go_in_the_simulator_window_shows_the_simulation()
        Using form As frmSimWindow = Sim_Window()
            form.cmdDoIt.PerformClick()
            Assert.Contains("output = not (not (A and B) and not (B and C) and not (A and C));", form.txtResult.Text)
            Assert.Contains("Circuit Output meets the Input specification", form.txtResult.Text)
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A run again (as circuit zoom "-" starts one) while the focused output box is scrolled down
    ''' with text selected: under Mono, replacing its text threw ("SimWindow - Object reference not
    ''' set to an instance of an object") and the run ended in its error handler, which leaves the
    ''' output's name unselected for the signal probe.
    ''' </summary>
    <Fact>
    Public Sub A_run_with_output_text_selected_redraws_with_no_error()
        Using form As frmSimWindow = Sim_Window()
            form.cmdDoIt.PerformClick()
            Select_Scrolled_Down(form.txtResult)
            Call_Private(form, "cmdDoIt_Click", form.cmdDoIt, EventArgs.Empty)
            Assert.Equal("output", form.txtResult.SelectedText)
            Assert.Contains("Circuit Output meets the Input specification", form.txtResult.Text)
            form.Close()
        End Using
    End Sub
End Class

Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Linq
Imports System.Reflection
Imports SSolver.My

''' <summary>
''' Logic Designer - Auto: the batch job "syn FILE" from the program's start, the window's Go in
''' this process, and the filters of Next_Number_OK on small circuits placed column by column as
''' Visit_circuit places them.
''' </summary>
<Collection("SSolver globals")>
Public Class SynthesisTests
    Private Const Xor_from_nands As String = "OPTIONS" & vbCrLf & "PARTS nand<5 inv=0" & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf &
        " A 0101;" & vbCrLf & " B 0011;" & vbCrLf & " Y 0110;" & vbCrLf & "END_OF_SPEC" & vbCrLf
    Private Const Xor_circuit As String = "(1) Y = not (not (A and not (A and B)) and not (B and not (A and B)));"

    Private Shared Install As String

    Public Sub New()
        Install = Set_Up_Globals()
        For i As Integer = 1 To 200 : Str_Config(i) = "False" : Next
        Str_Config(167) = "0" : Str_Config(168) = "0" : Str_Config(169) = "900" : Str_Config(170) = "700"
        Str_Config(53) = "1" : Str_Config(54) = "" : Str_Config(55) = "250" : Str_Config(56) = "True" : Str_Config(59) = "True"
    End Sub

    ''' <summary>Runs "syn FILE" from the program's start; the spec is named relative to the
    ''' working directory, since an argument starting with "/" is a switch.</summary>
    Private Shared Function Batch(spec_text As String) As String
        Dim install_dir As String = New_Install()
        Dim name As String = "syn_" & Guid.NewGuid().ToString("N") & ".txt"
        File.WriteAllText(name, spec_text)
        Try
            Using p As Process = Start(install_dir, "syn " & name)
                If Not p.WaitForExit(120000) Then p.Kill() : Throw New TimeoutException("syn run did not end")
            End Using
        Finally
            File.Delete(name)
        End Try
        Return File.ReadAllText(Path.Combine(install_dir, "SSolver", "bin", "Temp", "SYN_Out.txt"))
    End Function

    ''' <summary>The simulated output rows of the report equal its comparison rows.</summary>
    Private Shared Sub Output_matches(report As String)
        Dim lines() As String = report.Replace(vbCr, "").Split(ControlChars.Lf)
        Dim o As Integer = Array.FindIndex(lines, Function(l) l.EndsWith("output bits"))
        Dim c As Integer = Array.FindIndex(lines, Function(l) l.EndsWith("comparison bits"))
        Assert.True(o > 0 And c > 0, report)
        Assert.Equal(lines(c - 1).Substring(9), lines(o - 1).Substring(9))
        Assert.Equal(lines(c).Substring(9).Replace("comparison bits", ""), lines(o).Substring(9).Replace("output bits", "").PadRight(lines(c).Length - 9 - 15))
    End Sub

    <Fact>
    Public Sub Batch_syn_lists_the_working_circuits()
        Dim comb As String = Batch(Xor_from_nands)
        Assert.Contains(Xor_circuit, comb)
        Assert.Contains(" 1 circuit solution found", comb)
        Output_matches(comb)
        Dim seq As String = Batch("PARTS dff<2 inv<2" & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf & " Clk:clk __==__==__==__==;" & vbCrLf & " Q __====____====__;" & vbCrLf)
        Assert.Contains("(1) Q = dff(not Q, Clk);", seq)
        Output_matches(seq)
    End Sub

    Private Shared Function Window() As frmSynWindow
        Dim f As frmSynWindow = MyProject.Forms.frmSynWindow
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Presses Go on the spec; a message box shown meanwhile is closed and fails the test.</summary>
    Private Shared Function Go(spec_text As String) As String
        Dim f As frmSynWindow = Window()
        Dim boxes As New List(Of String)
        Dim watch As New Timer With {.Interval = 200}
        AddHandler watch.Tick, Sub()
                                   For Each b As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                       Dim t As FieldInfo = b.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       boxes.Add(If(t Is Nothing, b.Text, CStr(t.GetValue(b))))
                                       b.Close()
                                   Next
                               End Sub
        watch.Start()
        f.txtEquation.Text = spec_text
        Call_Private(f, "cmdDoIt_Click", f.cmdDoIt, EventArgs.Empty)
        watch.Stop()
        Assert.Empty(boxes)
        Return f.txtResult.Text
    End Function

    <Fact>
    Public Sub Go_finds_the_circuit_and_output_options_redraw_it_without_a_search()
        Dim first As String = Go(Xor_from_nands)
        Assert.Contains(Xor_circuit, first)
        Assert.True(Visit_circuit_Count > 0)
        Dim f As frmSynWindow = Window()
        f.cbNetlist.Checked = Not f.cbNetlist.Checked
        Assert.Contains(Xor_circuit, f.txtResult.Text)
        Assert.Contains("NETLIST 1,2  1,3  2,3  4,5  6", f.txtResult.Text)
        Assert.Equal(0L, Visit_circuit_Count)
        f.cbNetlist.Checked = Not f.cbNetlist.Checked
    End Sub

    <Fact>
    Public Sub Spec_options_change_what_is_found()
        Dim spec As String = Xor_from_nands.Replace("nand<5 inv=0", "nand<6 inv<2")
        Assert.Contains(Xor_circuit, Go(spec))
        Assert.Contains(" 10 circuit solutions found", Go(spec.Replace("OPTIONS", "OPTIONS SOLUTION_All")))
        ' the 4-gate XOR glitches when A and B change together; a glitch-free one needs a 5th gate
        Dim no_glitch As String = Go(spec.Replace("OPTIONS", "OPTIONS NO_GLITches"))
        Assert.DoesNotContain(Xor_circuit, no_glitch)
        Assert.Contains("(1) Y = not (not (A and not ('1' and B)) and not (B and not (A and B)));", no_glitch)
    End Sub

    <Fact>
    Public Sub Every_shipped_example_synthesizes()
        Dim examples() As String = Directory.GetFiles(Path.Combine(Repo_root, "SSolver", "bin", "Examples", "Synthesis"), "*.txt", SearchOption.AllDirectories)
        Assert.Equal(4, examples.Select(Function(e) Path.GetDirectoryName(e)).Distinct().Count())
        For Each e As String In examples
            Assert.Contains("circuit solution found", Go(File.ReadAllText(e)).Replace("solutions found", "solution found"))
        Next
    End Sub

    <Fact>
    Public Sub Closing_the_window_during_a_search_stops_it()
        Dim f As frmSynWindow = Window()
        Dim close_later As New Timer With {.Interval = 1500}
        AddHandler close_later.Tick, Sub()
                                         close_later.Stop()
                                         Call_Private(f, "frmSynWindow_FormClosing", f, New FormClosingEventArgs(CloseReason.UserClosing, False))
                                     End Sub
        close_later.Start()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result As String
        Try
            result = Go("PARTS nand<9 inv=0" & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf & " A 01010101;" & vbCrLf & " B 00110011;" & vbCrLf & " C 00001111;" & vbCrLf & " Y 01101001;" & vbCrLf)
        Finally
            close_later.Dispose()
        End Try
        Assert.Contains(" Search stopped before its end", result)
        Assert.True(watch.ElapsedMilliseconds < 30000)
    End Sub

    ''' <summary>A spec state for a parts list on inputs A (4), B (5) and C (6), set up as the
    ''' search sets it before SYNTHESIZE_DESIGN.</summary>
    Private Shared Function Circuit(sequential As Boolean, latches As Boolean, ParamArray parts() As Logic_Primitive_type) As SpecRecord
        Dim spec As New SpecRecord
        spec.ReDim_Arrays(apptool.SYN)
        spec.Initialize(apptool.SYN)
        Initialize_SYN_Globals_Rerun()
        Initialize_SYN_Globals(spec)
        SYN_Main.Parts_list_solutions_start = 0
        spec.OUT_sig = bq_OUT_sig
        spec.Xstim_count = 3 : spec.xstimLast = 6 : spec.partFirst = 7
        spec.Sequential_Circuit = sequential : spec.Combinational_Circuit = Not sequential
        spec.Gate_Latches_allowed_SW = latches
        spec.Part_count_totl = parts.Length : spec.partLast = 6 + parts.Length
        For i As Integer = 1 To parts.Length
            spec.Parts_list(i) = Part_Info_Array(parts(i - 1))
        Next
        Parts_mode = e_h.syn_clock
        Count_sources_and_sinks_1(spec)
        Count_sources_and_sinks_2(spec)
        Initialize_Arrays(spec)
        Return spec
    End Function

    ''' <summary>Fills columns 1, 2, ... with the numbers in order, each checked by Next_Number_OK as
    ''' Visit_circuit checks it; returns the verdict on the last one.</summary>
    Private Shared Function Place(ByRef spec As SpecRecord, ParamArray numbers() As Integer) As Boolean
        Dim ok As Boolean
        For col As Integer = 1 To numbers.Length
            Curr_column = col - 1 : Next_column = col
            Upstream_list_computed(Curr_column) = False
            Next_number = numbers(col - 1) : Next_number_sort = Next_number
            spec.Perm_number(col) = Next_number : Perm_number_sort(col) = Next_number
            ok = Next_Number_OK(spec, 0)
        Next
        Return ok
    End Function

    <Fact>
    Public Sub Feedback_loops_are_refused_unless_they_make_an_allowed_latch()
        Dim nand2 As Logic_Primitive_type = Logic_Primitive_type.nand_gate, nor2 As Logic_Primitive_type = Logic_Primitive_type.nor_gate
        ' combinational: nand7(A, nand8) and nand8(B, nand7) close a loop; nand8(B, A) does not
        Assert.False(Place(Circuit(False, False, nand2, nand2), 4, 8, 5, 7))
        Assert.True(Place(Circuit(False, False, nand2, nand2), 4, 8, 5, 4))
        ' cross-coupled NOR gates: a latch, kept only when gate latches are allowed
        Assert.True(Place(Circuit(True, True, nor2, nor2), 4, 8, 5, 7))
        Assert.False(Place(Circuit(True, False, nor2, nor2), 4, 8, 5, 7))
        ' an odd number of inversions around the loop oscillates
        Assert.False(Place(Circuit(True, True, Logic_Primitive_type.and_gate, nor2), 4, 8, 5, 7))
    End Sub

    <Fact>
    Public Sub Identical_parts_are_tried_in_one_order_only()
        ' the XOR's identical NANDs could be placed in any order, and each order is one circuit
        Assert.Contains(" 1 circuit solution found", Go(Xor_from_nands.Replace("OPTIONS", "OPTIONS SOLUTION_All")))
    End Sub

    <Fact>
    Public Sub Identical_parts_whose_lists_allow_one_order_only_are_kept()
        ' the second flip-flop's D may take only the first flip-flop, the first's only the NOR
        Dim result As String = Go("OPTIONS FF_ALL_SYNC OUT_SYNChronous" & vbCrLf & "PARTS dff<3 nor<2 inv<2" & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf &
            " Clk:clk __==__==__==__==__==__==__==__==__==__==__==__==;" & vbCrLf & " Q __====________====________====________====______;" & vbCrLf)
        Assert.Contains("(1) Q = dff(not (Q or dff(Q, Clk)), Clk);", result)
    End Sub

    <Fact>
    Public Sub Every_ascending_choice_of_inverter_inputs_is_tried()
        ' the inverters must take A and C: after A, the last row's second choice
        Assert.Contains("(1) Y = (not C and (B and not A));", Batch("PARTS inv=2 and=2" & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf &
            " A 01010101;" & vbCrLf & " B 00110011;" & vbCrLf & " C 00001111;" & vbCrLf & " Y 00100000;" & vbCrLf))
    End Sub

    <Fact>
    Public Sub A_clock_held_inactive_is_tied_low()
        Dim spec As SpecRecord = Circuit(True, False, Logic_Primitive_type.dff)
        For col As Integer = 1 To 2
            SSL_base_list(col, 1) = 1 : SSL_base_list(col, 2) = 2 : SSL_base_list(col, 3) = 4 : SSL_base_list(col, 4) = 0
        Next
        Next_column = 2 ' clock pin
        Assert.True(Illegal_Clock_inactive_State(spec))
        Next_column = 1 ' data pin
        Assert.False(Illegal_Clock_inactive_State(spec))
    End Sub
End Class

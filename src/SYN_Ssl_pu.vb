Option Strict Off
Option Explicit On

''' <summary>
''' Fills the next slots of the SSL tables for one sink input pin with constant source numbers 1 and
''' 2, or with stimulus numbers, and returns the slot after the last one written so callers can
''' chain pins. Add_Pullups_and_Grounds picks a forced or a pruned path by Parts_mode, then sends
''' pins to the gate or flip-flop routine by Logic_class. Pruning asks whether every simpler input
''' count of the same primitive is already covered in the initial parts list. That check stores its
''' arguments in module fields that its helpers read, so it must run before them.
''' </summary>
Module SYN_Ssl_pu
#Region "Add_pullups_and_grounds"
	''' <summary>
	''' Set only by Simpler_part_RANGE_already_tried and read by its two helpers; each flip-flop
	''' range check passes primitive 10 and overwrites them.
	''' </summary>
	Private curr_primitive As Integer
	Private curr_pt_input_count As Integer
	Private simpler_pt_input_count_HI As Integer
	''' <summary>
	''' Indexed by Input_pin(...).Primitive, so gate primitives must lie in 0 to 9; a 0 entry gives
	''' the pin source 1, any other entry gives source 2 subject to AND_gate_pullup_Inhibit.
	''' </summary>
	Dim Inactive_input_level() As Integer = {0, 0, 0, 0, 1, 0, 1, 1, 0, 0}

    ''' <summary>
    ''' Writes one source number into the same slot of all three tables; the dupt table keeps 1 to 3
    ''' and maps larger numbers to 100 + 2*(Num-1), so Num 4 gives 106 and Num 5 gives 108.
    ''' </summary>
    Private Sub Assign_SSL_numbers(ByRef snk As Integer, ByRef src As Integer, ByRef Num As Integer)

		SSL_base_list(snk, src) = Num 'NOTE: This works ok for 0,1,or x but not dups of x:  they are > 3.
		SSL_sort_list(snk, src) = Num 'If never re-sorted this is just a repeat of the base list
		If Num <= 3 Then
			SSL_dupt_list(snk, src) = Num
		Else
			SSL_dupt_list(snk, src) = 100 + (2 * (Num - 1))
		End If
	End Sub
	''' <summary>
	''' Sums the part counts of curr_primitive over every input count from the simpler one up to
	''' curr_pt_input_count, e.g. the 2-, 3- and 4-input counts for 2 to 4; if simpler exceeds
	''' current the loop is empty and the sum is 0.
	''' </summary>
	Private Function current_partial_part_count(ByRef spec As SpecRecord, ByRef simpler_pt_input_count As Integer) As Integer

		Dim total_gates As Integer
		total_gates = 0
		For pt_input_count As Integer = simpler_pt_input_count To curr_pt_input_count
			total_gates = total_gates + spec.Parts_List_Primitive_count(curr_primitive, pt_input_count)
		Next pt_input_count
		Return total_gates
	End Function
	''' <summary>
	''' True when some initial part has the current primitive and this simpler input count and a
	''' Part_count_hi at least the sum from current_partial_part_count; with And, that sum is
	''' recomputed for every part.
	''' </summary>
	Private Function Simpler_part_already_tried(ByRef spec As SpecRecord, ByRef simpler_pt_input_count As Integer) As Boolean

		For part As Integer = 1 To spec.Initial_part_name_count_totl
			If spec.Parts_list_Initial(part).Primitive = curr_primitive And _
			  spec.Parts_list_Initial(part).Input_count = simpler_pt_input_count And _
			  spec.Parts_list_Initial(part).Part_count_hi >= current_partial_part_count(spec, simpler_pt_input_count) Then
				Return True
			End If
		Next part
		Return False
	End Function
    ''' <summary>
    ''' Stores its arguments in the module fields before any early return. Returns True only when
    ''' every input count from 2 to simpler_pt_input_count_HiIn passes Simpler_part_already_tried;
    ''' the first miss gives False, and a HI below 2 leaves the loop empty and gives True.
    ''' </summary>
    Private Function Simpler_part_RANGE_already_tried(ByRef spec As SpecRecord, ByRef curr_primitiveIn As Integer, ByRef curr_pt_input_countIn As Integer, ByRef simpler_pt_input_count_HiIn As Integer) As Boolean

		'If there are simpler parts in ANY of the gates in the RANGE then return TLF indicator
		' that simpler parts will not NECESSARILLY provide a solution.  One simpler part may
		' already be in the design ( thus the existance of Pullups [i.e. another gate] would necessary.

		curr_primitive = curr_primitiveIn
		curr_pt_input_count = curr_pt_input_countIn
        simpler_pt_input_count_HI = simpler_pt_input_count_HiIn

        If spec.Part_range_LO > 0 Then Return False 'If the range is already fixed then fall thru to check if input RANGE is feasible.
        'as it is now broader than a single part it cannot be ignored no matter whatever part is in place before pullups are assigned.
        'If the range is narrow then we can assume that input RANGE simpler than it has been eliminated already when the parts are chosen.  
        For simpler_pt_input_count As Integer = 2 To simpler_pt_input_count_HI
			If Not Simpler_part_already_tried(spec, simpler_pt_input_count) Then Return False
		Next simpler_pt_input_count
		Return True
	End Function

    ''' <summary>
    ''' Returns True only for primitive 4, telling Add_GATE_pu_gnd to leave out the source-2 entry
    ''' unless forced. It runs only when the free inputs, Input_count - Position, are fewer than
    ''' Xstim_count_wo_clks + Part_count_totl - 1: Input_count 4, Position 1, 2 stimuli and 3 parts
    ''' give 3 &lt; 4, so it goes on.
    ''' </summary>
    Private Function AND_gate_pullup_Inhibit(ByRef spec As SpecRecord, ByRef i_snk As Integer) As Boolean

        'SP0 must add pullups		But how many?			These vars are not used in search routines 'And_Inputs_available_To_drive_And'
		'SP1 add pullups when false
		'spec.Cares will determine what combos will work.
        'SP10 must strengthen with input(s) from CLOCKs if available.
        'This might require a 2nd part if only 1 inverter which is not avaialble for pullup or strengthening.

        'IMPORTANT 1 of the conditions is that this gate must not be limited in the inputs that can be pulled up:
        ' A part is not needed if inputs can not drive this gate.
        ' ALSO in the case of an OCC gate: A) if the gate is not enabled and B) if the OCU is active the inputs will not determine the outputs

        If (Input_pin(i_snk).Primitive = 4) _
        AndAlso ((Input_pin(i_snk).Input_count - Input_pin(i_snk).Position) < spec.Xstim_count_wo_clks + _
        spec.Part_count_totl - 1) Then 'Not an issue if gate is given the widest input to pull up.
            If Not (And_Or_Singleton And _
              (Input_pin(i_snk).Input_count - Input_pin(i_snk).Position >= And_Inputs_needed_Max)) Then

                If And_Or_Singleton And (Input_pin(i_snk).Input_count >= And_term_variable_count) And _
                  (And_term_variable_count <= 11) And (Inverter_count_totl <= 7) Then
                    Dim Max_Or_Inv_needed As Integer = 0
                    ' Takes the largest table value over every needed-input count from 2 to the
                    ' free-input count; with fewer than 2 free inputs the loop is empty, the
                    ' maximum stays 0, and any Dup_part_count >= 0 inhibits.
                    For Inputs_needed As Integer = 2 To (Input_pin(i_snk).Input_count - Input_pin(i_snk).Position)   'NEED >=2 because the inverter for 1 inpt MUST drive 2 and gates =1 part, >2
                        Dim MAX_or_Inv_X_is_needed As Integer = And_gate_MAX_Singleton_3D(And_term_variable_count, Inputs_needed, Inverter_count_totl) ' Maximum inverters needed will be with 2 inputs needed.
                        Max_Or_Inv_needed = Larger_of(Max_Or_Inv_needed, MAX_or_Inv_X_is_needed)
                    Next Inputs_needed
                    If Dup_part_count >= Max_Or_Inv_needed Then Return True
                    ' The singleton branch always decides here, so the multiple branch runs only
                    ' when the singleton conditions fail.
                    Return False 
                End If
                If And_Or_Multiple And (Input_pin(i_snk).Input_count >= And_term_variable_count) And _
                  (And_term_variable_count <= 11) And (Inverter_count_totl <= 4) Then
                    Dim Max_Or_Inv_needed As Integer = 0
                    For Inputs_needed As Integer = 2 To (Input_pin(i_snk).Input_count - Input_pin(i_snk).Position)  
                        Dim MAX_or_Inv_X_is_needed As Integer = And_gate_MAX_Multiple_3D(And_term_variable_count, Inputs_needed, Inverter_count_totl) ' Maximum inverters needed will be with 2 inputs needed.
                        Max_Or_Inv_needed = Larger_of(Max_Or_Inv_needed, MAX_or_Inv_X_is_needed) 
                    Next Inputs_needed
                    If Dup_part_count >= Max_Or_Inv_needed Then Return True
                End If
            End If
        End If
        Return False 
    End Function
    ''' <summary>
    ''' Appends at most one constant source for a gate pin and returns the next free slot. Unless
    ''' forced or Solution_ALL_SW is set, a pin whose simpler input counts, 2 to Input_count -
    ''' Position, are all covered gets nothing. Forcing also overrides the inhibit.
    ''' </summary>
    Private Function Add_GATE_pu_gnd(ByRef spec As SpecRecord, ByRef i_snk As Integer, ByRef src_ptr_in As Integer, ByRef force_pu_gnd As Boolean) As Integer
        Dim src_ptr As Integer = src_ptr_in  'will be used to assign SRC numbers to the sink.

        If (Not force_pu_gnd) And (Not spec.Solution_ALL_SW) Then _
            If Simpler_part_RANGE_already_tried(spec, Input_pin(i_snk).Primitive, Input_pin(i_snk).Input_count, Input_pin(i_snk).Input_count - Input_pin(i_snk).Position) Then Return src_ptr
        If Inactive_input_level(Input_pin(i_snk).Primitive) = 0 Then
            Assign_SSL_numbers(i_snk, src_ptr, 1)
            src_ptr = src_ptr + 1
        ElseIf (Not (AND_gate_pullup_Inhibit(spec, i_snk))) Or (force_pu_gnd) Then 'if the inactive input level is 1
            Assign_SSL_numbers(i_snk, src_ptr, 2)
            src_ptr = src_ptr + 1
        End If
        Return src_ptr
	End Function
    ''' <summary>
    ''' Appends constant sources for a flip-flop pin by primitive and Pin_name; unmatched pins get
    ''' nothing. Where two are added, source 2 precedes source 1: from slot 5 they fill 5 and 6 and
    ''' return 7.
    ''' </summary>
    Private Function Add_DFF_pu_gnd(ByRef spec As SpecRecord, ByRef i_snk As Integer, ByRef src_ptr_in As Integer, ByRef force_pu_gnd As Boolean) As Integer
        Dim src_ptr As Integer = src_ptr_in 'will be used to assign SRC numbers to the sink.
        'IMPORTANT: The clock pin is considered active if it has ONE OR MORE CLOCKS.
        '       this is not a problem for pin 2 set pullups.



        Output_EdgeCountAndDflopIs1 = ((Output_vector_EdgeCount < 2) And (spec.dff_count(0) = 1)) 'We do not BELIEVE that more than 2 edges can exist for a PT with ONLY ONE FF, (explicitly 1 ff in the spec is requested). LOGOC:  if design has 2 ffs and the sync go inverted, so we are using inverted pckgd it can be 3 or 4.
        ' The flag set above is true only with fewer than 2 output edges and dff_count(0) = 1, and
        ' it gates source 1 below; in this branch pin 2 never gets a source and pin 1 gets both
        ' only under the flag.
        If (Input_pin(i_snk).Primitive = 10) Or _
          (spec.OUT_Synchronous_SW And (spec.dff_count(dff_ic_min) = 1) And (Input_pin(i_snk).Input_count = dff_ic_min) And ((Input_pin(i_snk).Pin_name = 1) Or (Input_pin(i_snk).Pin_name = 2))) Then
            If (Input_pin(i_snk).Pin_name = 1) And Output_EdgeCountAndDflopIs1 Then
                Assign_SSL_numbers(i_snk, src_ptr, 2)
                src_ptr = src_ptr + 1
                Assign_SSL_numbers(i_snk, src_ptr, 1)
                src_ptr = src_ptr + 1
            End If
        ElseIf Input_pin(i_snk).Primitive = 11 Then
            If Input_pin(i_snk).Pin_name = 1 Then
                Assign_SSL_numbers(i_snk, src_ptr, 2)
                src_ptr = src_ptr + 1
                If Output_EdgeCountAndDflopIs1 Then
                    Assign_SSL_numbers(i_snk, src_ptr, 1)
                    src_ptr = src_ptr + 1
                End If
            ElseIf Input_pin(i_snk).Pin_name = 3 Then   'Note:  ENABLE would not work if the CLOCK is 1, the FF could change the flop input independently.
                If (Not force_pu_gnd) AndAlso (Not spec.Solution_ALL_SW) Then
                    If Simpler_part_RANGE_already_tried(spec, 10, 3, 2) Then Return src_ptr
                End If
                Assign_SSL_numbers(i_snk, src_ptr, 2)
                src_ptr = src_ptr + 1
            End If
        ElseIf Input_pin(i_snk).Primitive = 12 Then
            If Input_pin(i_snk).Pin_name = 2 Then
                If force_pu_gnd Or (Not spec.FF_sync_SW(4)) Then
                    Assign_SSL_numbers(i_snk, src_ptr, 2)
                    src_ptr = src_ptr + 1
                End If
            ElseIf Input_pin(i_snk).Pin_name = 1 Then
                Assign_SSL_numbers(i_snk, src_ptr, 2)  'ENABLE
                src_ptr = src_ptr + 1
                Assign_SSL_numbers(i_snk, src_ptr, 1)
                src_ptr = src_ptr + 1
            ElseIf Input_pin(i_snk).Pin_name = 3 Then
                If (Not force_pu_gnd) AndAlso (Not spec.Solution_ALL_SW) Then
                    ' Pins 3 and 4 test primitive 10 at count 4 with simpler ranges up to 2 and up
                    ' to 3.
                    If Simpler_part_RANGE_already_tried(spec, 10, 4, 2) Then Return src_ptr
                End If
                Assign_SSL_numbers(i_snk, src_ptr, 2)
                src_ptr = src_ptr + 1
            ElseIf Input_pin(i_snk).Pin_name = 4 Then
                If (Not force_pu_gnd) AndAlso (Not spec.Solution_ALL_SW) Then
                    If Simpler_part_RANGE_already_tried(spec, 10, 4, 3) Then Return src_ptr
                End If
                Assign_SSL_numbers(i_snk, src_ptr, 2)
                src_ptr = src_ptr + 1
            End If
        End If
        Return src_ptr
    End Function
    ''' <summary>
    ''' Class 2 pins go to Add_GATE_pu_gnd and class 10 pins to Add_DFF_pu_gnd, both forced, so no
    ''' pruning or inhibit applies; other classes leave src_ptr unchanged.
    ''' </summary>
    Private Function Add_Pullups_and_Grounds_Force(ByRef spec As SpecRecord, ByRef i_snk As Integer, ByRef src_ptr_in As Integer) As Integer
        'NOTE: that if one ckt unit can do then so can ALL, but we cannot prejudge which is best.
        'Get a list of all pullups/ground that can be done in a ckt.
        'So most will fail.  We will be sent to next ckt which will try again.
        Dim src_ptr As Integer = src_ptr_in 'will be used to assign SRC numbers to the sink.

		If Input_pin(i_snk).Logic_class = 2 Then
            src_ptr = Add_GATE_pu_gnd(spec, i_snk, src_ptr, True)
        ElseIf Input_pin(i_snk).Logic_class = 10 Then
            src_ptr = Add_DFF_pu_gnd(spec, i_snk, src_ptr, True)
        End If
        Return src_ptr
    End Function
    ''' <summary>
    ''' A class 2 pin is forced when parts exceed Inverter_Part_count_hi_totl and it inverts or is
    ''' primitive 6 or 9, with Position &lt; Input_count. Otherwise only Position + 1 &lt;
    ''' Input_count goes through, pruning on: with Input_count 3, Position 1 qualifies and Position
    ''' 2 gets nothing.
    ''' </summary>
    Private Function Add_Pullups_and_Grounds_FREE(ByRef spec As SpecRecord, ByRef i_snk As Integer, ByRef src_ptr_in As Integer) As Integer
        Dim src_ptr As Integer = src_ptr_in
		If Input_pin(i_snk).Logic_class = 2 Then
            If (spec.Part_count_totl > Inverter_Part_count_hi_totl) And (Input_pin(i_snk).Inverts Or (Input_pin(i_snk).Primitive = 6) Or (Input_pin(i_snk).Primitive = 9)) And (Input_pin(i_snk).Position < Input_pin(i_snk).Input_count) Then  'ZBAR_OE has NOTHING FOR INPUTS >= #2
                src_ptr = Add_GATE_pu_gnd(spec, i_snk, src_ptr, True)
            ElseIf (Input_pin(i_snk).Position + 1) < Input_pin(i_snk).Input_count Then
                src_ptr = Add_GATE_pu_gnd(spec, i_snk, src_ptr, False)
            End If
        ElseIf Input_pin(i_snk).Logic_class = 10 Then
            src_ptr = Add_DFF_pu_gnd(spec, i_snk, src_ptr, False)
        End If
        Return src_ptr
    End Function
    ''' <summary>
    ''' Parts_mode 2 takes the pruned path; every other mode forces all sources.
    ''' </summary>
    Friend Function Add_Pullups_and_Grounds(ByRef spec As SpecRecord, ByRef i_snk As Integer, ByRef src_ptr_in As Integer) As Integer
        Dim src_ptr As Integer = src_ptr_in
        If Parts_mode <> 2 Then
            src_ptr = Add_Pullups_and_Grounds_Force(spec, i_snk, src_ptr)
        Else
            src_ptr = Add_Pullups_and_Grounds_FREE(spec, i_snk, src_ptr)
        End If
        Return src_ptr
    End Function
    ''' <summary>
    ''' Output pins get sources 1 then 2 in Parts_mode 0, each stimulus 4 to spec.xstimLast in
    ''' Parts_mode 1, and nothing otherwise; an xstimLast below 4 also adds nothing.
    ''' </summary>
    Friend Function Assign_0_1_or_Xstims_to_OUTpin(ByRef spec As SpecRecord, ByRef i_snk As Integer, ByRef src_ptr_in As Integer) As Integer
        Dim src_ptr As Integer = src_ptr_in
        If Parts_mode = 0 Then

            Assign_SSL_numbers(i_snk, src_ptr, 1)
            src_ptr = src_ptr + 1
            Assign_SSL_numbers(i_snk, src_ptr, 2)
            src_ptr = src_ptr + 1
        ElseIf Parts_mode = 1 Then
            For stim As Integer = 4 To spec.xstimLast
                Assign_SSL_numbers(i_snk, src_ptr, stim)
                src_ptr = src_ptr + 1
            Next
        End If
        Return src_ptr
    End Function
#End Region

End Module

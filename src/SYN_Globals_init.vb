Option Strict Off
Option Explicit On
''' <summary>
''' Puts the solver's module-level search state back to its starting values, at two depths.
''' Initialize_SYN_Globals_Rerun clears only the solution counters and the Solution_part_count_Q
''' slots. Initialize_SYN_Globals clears the circuit-type flags, counters, filter switches and every
''' shared sort, tag and work array. Each loop runs to its array's own UBound, so it clears whatever
''' size the arrays were given elsewhere.
''' </summary>
Module SYN_Globals_init
	
	'==========================================================================
	
	'===============================================================================
	Friend Sub Initialize_SYN_Globals_Rerun()
		
		'-----------------------------------------------------------------------
		'From: h  to be reset if we Rerun
		'----------------------------------------------------------------------
		Circuit_solutions_count = 0
		Initial_part_name_count_totl_SYN_Header = 0
		Dim I As Integer
		' UBound gives the last index, so this clears every slot; an array declared 0 To 9 has ten
		' entries cleared.
		For I = 0 To UBound(Solution_part_count_Q)
			Solution_part_count_Q(I) = 0
		Next I
		
	End Sub
	
	
	'===============================================================================
	Friend Sub Initialize_SYN_Globals(ByRef spec As SpecRecord_h.SpecRecord)
		
		'----------------------------------------------------------------
		'From: h  to be reset if Single_Circuit  is TRUE
		'----------------------------------------------------------------
		
		And_Or_ALL_ckt = False
		And_Or_Combinational_ckt = False
		And_Or_Multiple = False
		And_Or_Singleton = False
		And_Or_Single_OUT_pin_FF_ckt = False
		And_term_variable_count = 0
		And_Inputs_needed_Max = 0
		BEQ_And_Or_Combinational_ckt = False
		Circuit_Combinations_count = 0
		Circuit_Combinations_count_totl = 0
		Combinational_ckt_is_implied_by_PL = False
		Combinational_ckt_must_have_unique_netlist_numbers = False
		Combinational_ckt_with_all_xor_xnor_inv = False
		' This state starts at 1 rather than 0, unlike the counters around it.
		Composite_Gate_state = 1
		Curr_column = -1
		dff_ic_min = 1
		Dup_part_count = 0
		Dim I As Integer
		Dim J As Integer
		For I = 0 To UBound(Dup_part_flag_GT)
			Dup_part_flag_GT(I) = False
		Next I
		
		ESC_key = False
		ESC_key_sample_counter = 0
		For I = 0 To UBound(Expansion_gate_sort)
			' UBound with dimension 2 gives the last column index, so both dimensions are cleared
			' in full.
			For J = 0 To UBound(Expansion_gate_sort, 2)
				Expansion_gate_sort(I, J) = 0
			Next J
		Next I
		For I = 0 To UBound(Expansion_signal_Count)
			Expansion_signal_Count(I) = 0
		Next I
		For I = 0 To UBound(Filter_Enable)
			Filter_Enable(I) = False
		Next I
		' These three output filter switches start enabled, although every Filter_Enable entry
		' above starts disabled.
		Filter_Enable_Out_dedic = True
		Filter_Enable_Out_synch_1 = True
		Filter_Enable_Out_synch_2 = True
		Full_capacity_AND_gate_count = 0
		Full_capacity_OR_gate_count = 0
		Inverters_needed_totl = 0
		Inverter_count_totl = 0
		Inverter_Part_count_hi_totl = 0
		Last_Out_Sync_dff_Output_number = 0
		' Curr_column is set to -1 earlier, so Next_column becomes 0; this line must stay after
		' that assignment.
		Next_column = Curr_column + 1
		Next_number = 0
		Next_number_dupt = 0
		Next_number_sort = 0
		Or_inputs_needed_Max = 0
		Output_EdgeCountAndDflopIs1 = False
		Output_vector_EdgeCount = 0
		Output_vector_has_0_and_1 = False
		Out_ded_OUT_sync_correction = 0
		
		Parts_left_to_be_used = 0
		Parts_list_permutation_OK_was_set_at_least_Once = False
		For I = 0 To UBound(Parts_list_TAG_array)
			Parts_list_TAG_array(I) = False
		Next I
		
		Parts_mode = 0
		For I = 0 To UBound(Perm_number_sort)
			Perm_number_sort(I) = 0
		Next I
		Raw_Or_inputs_needed_Max = 0
		Sequential_Circuit_with_DFFs = False
		Single_input_Circuit_possible = False
		Sink_stim_lists_OK = False
		Snk_0_1_x_count = 0
		Snk_count_totl_minus_1 = 0
		Solution_Q_is_full = False
		Src_count_active = 0
		For I = 0 To UBound(SSL_base_list)
			For J = 0 To UBound(SSL_base_list, 2)
				SSL_base_list(I, J) = 0
				' The sort and dupt lists use the base list's bounds, so they must be at least as
				' large in both dimensions, or an IndexOutOfRangeException is raised.
				SSL_sort_list(I, J) = 0
				SSL_dupt_list(I, J) = 0
			Next J
		Next I
		SSL_Src_count_max = 0
		
		For I = 0 To UBound(Tag_cnt)
			Tag_cnt(I) = 0
		Next I
		WARNING_Parts_not_zero = False
		Xstims_clk_OK_as_OUT_pin_dff_clk = 0
		Xstims_left_to_be_used_max = 0
		Xstims_left_to_be_used_totl = 0
		Xstims_left_to_be_used_wav = 0
		Xstims_needed_min_totl = 0
		Xstims_needed_min_wav = 0
		For I = 0 To UBound(aSyn)
			For J = 0 To UBound(aSyn, 2)
				aSyn(I, J) = 0
				' dF and PN are cleared with aSyn's bounds, so the same size rule holds for them.
				dF(I, J) = 0
				PN(I, J) = 0
			Next J
		Next I
		' This clears every Upstream_list_computed flag, so any list marked computed by an earlier
		' run reads as not computed again.
		For I = 0 To UBound(Upstream_list_computed)
			Upstream_list_computed(I) = False
		Next I
		
	End Sub
End Module

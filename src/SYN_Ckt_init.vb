Option Strict Off
Option Explicit On

Module SYN_Ckt_init

	''' <summary>
	''' The loop scans parts from index 1 up to Part_count_totl and raises the flag if any part
	''' inverts or has primitive 6, 9 or 12; with zero parts the flag stays False.
	''' </summary>
	Friend Sub Calculate_Single_input_Circuit_possible(ByRef spec As SpecRecord)
		Dim P_pass As Integer
		Dim Found_an_Inverting_Part_switch As Boolean

		Found_an_Inverting_Part_switch = False
		For P_pass = 1 To spec.Part_count_totl
			If spec.Parts_list(P_pass).Inverts Or (spec.Parts_list(P_pass).Primitive = 6) Or (spec.Parts_list(P_pass).Primitive = 9) Or (spec.Parts_list(P_pass).Primitive = 12) Then
				Found_an_Inverting_Part_switch = True
			End If
		Next P_pass

		' And binds tighter than Or, so this is True if any one of five cases holds: a DFF is
		' available and an inverting part exists, there are no parts, every part is counted in
		' Parts_List_Primitive_count(3, 0), exactly one part that inverts with
		' Inverter_Part_count_hi_totl at 0, or fewer than two output edges with dff_count(0) = 1.
		Single_input_Circuit_possible = spec.dff_available And Found_an_Inverting_Part_switch Or spec.Part_count_totl = 0 Or spec.Part_count_totl = spec.Parts_List_Primitive_count(3, 0) Or spec.Part_count_totl = 1 And Found_an_Inverting_Part_switch And (Inverter_Part_count_hi_totl = 0) Or (Output_vector_EdgeCount < 2) And spec.dff_count(0) = 1

	End Sub


	''' <summary>
	''' Reads Single_input_Circuit_possible, so Calculate_Single_input_Circuit_possible must run
	''' first.
	''' </summary>
	Friend Sub Calculate_Xstims_needed_min_totl()
		' An output without both levels needs no stimuli, and the waveform floor is skipped.
		If Not Output_vector_has_0_and_1 Then
			Xstims_needed_min_totl = 0
			Exit Sub
		End If
		Xstims_needed_min_totl = 2
		If Single_input_Circuit_possible Then
			Xstims_needed_min_totl = 1
		End If
		' Result is the larger of 1 or 2 and Xstims_needed_min_wav; for example, a possible
		' single-input circuit with a waveform minimum of 3 gives 3.
		If Xstims_needed_min_totl < Xstims_needed_min_wav Then
			Xstims_needed_min_totl = Xstims_needed_min_wav
		End If
	End Sub
	
End Module

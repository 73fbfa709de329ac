Option Strict Off
Option Explicit On
''' <summary>
''' Rebuilds the connection list so that each compound part's entries are replaced by the inputs of
''' all its basic parts, then checks the result. Expand_Netlist_Main walks the initial parts with
''' three running counters, passed ByRef to each expander, which only move them forward: a part
''' number, a read position in column 1 of spec.Netlist_number, and a write position in a new array.
''' Each instance goes to the primitive, block or macro expander. Macros are first spliced into
''' spec.Netlist_number in place, shifting later entries, and then expanded subpart by subpart. The
''' new list is copied back and Check_NetList_number reports out-of-range numbers.
''' </summary>
Module SYN_File_nl_Netlist


	'================================================
	Private Sub Check_NetList_number(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord, ByRef Snk_count_inp_pins As Integer)
		
		Dim sub_part_name_index As Integer
		Dim i As Integer
		Dim nl_num_value As Integer
		
		'HERE CHECKING TO SEE THAT NUMBERS/# OR L/H/X ARE CHECKED
		'************************************ START OF NETLIST CHECKING  *****************************************
		'CONFIRM NETLIST ENTRIES ARE TO NUMBERED NODES
		'netlist_number [netlist_number_inx] - index into netlist_number from Expand_Parts - includes all part primitives and macros
		'NOTE - these tests are undoubtly incomplete
		
		sub_part_name_index = spec.Netlist_number_inx
		
		' With several output connector inputs, the checked length is reduced by the connector
		' count minus one, so the loop below scans the part entries.
		If spec.Output_conn_input_count > 1 Then
			'with MSI adder-companion parts, netlist_number_inx contains all the netlists numbers plus the carry numbers
			sub_part_name_index = spec.Netlist_number_inx - spec.Output_conn_input_count + 1
		End If
        ' A checked length below Snk_count_inp_pins + 1 means entries are missing; this is
        ' recorded through put_error and stops processing only at the end.
        If sub_part_name_index < (Snk_count_inp_pins + 1) Then put_error(spec, buff, "NETLIST error - (" & sub_part_name_index & ")" & " netlist number" & s_null(sub_part_name_index) & " - (" & Snk_count_inp_pins + 1 & ")" & " netlist number" & s_null(Snk_count_inp_pins + 1) & " should be specified")

		'DISPLAY PART NUMBERS WITH NETLIST NUMBER ERRORS
		'netlist_number() for a part may be negative or zero if it is incorrectly written as the part's netlist
		'spec.Netlist_Section_count increments each time the program moves to the next netlist for the next circuit 
		For i = 0 To sub_part_name_index - 1
			' Entries must lie in 1..xstimLast + Part_count_totl in stored form. Positive values
			' are reported minus 3 to match what was written, so a stored 40 shows as 37. This
			' reads the Netlist_Section_count column, while expansion writes column 1.
			If spec.Netlist_number(i, spec.Netlist_Section_count) < 1 Or spec.Netlist_number(i, spec.Netlist_Section_count) > (spec.xstimLast + spec.Part_count_totl) Then
				If spec.Netlist_number(i, spec.Netlist_Section_count) > 0 Then 
                    nl_num_value = spec.Netlist_number(i, spec.Netlist_Section_count) - 3
				Else
                    nl_num_value = spec.Netlist_number(i, spec.Netlist_Section_count)
				End If
				' With no stimulus nets and no parts, only L, H and X are valid, so no range is
				' offered.
				If (spec.Xstim_count + spec.Part_count_totl) <= 0 Then
					put_error(spec, buff, "NETLIST error - Netlist number should be L H X")
				Else
					put_error(spec, buff, "NETLIST error - number """ & nl_num_value & """ should be L H X or between 1.." & (spec.xstimLast + spec.Part_count_totl - 3))
				End If
			End If
		Next i
		
		'output connector
		For i = 0 To spec.Output_conn_input_count - 2
			' Only the first Output_conn_input_count - 1 connector entries are tested, with the
			' same range and reporting rule as above. With no parts, the range offered covers only
			' stimulus nets.
			If spec.Output_conn_input_numbers(i) < 1 Or spec.Output_conn_input_numbers(i) > (spec.xstimLast + spec.Part_count_totl) Then
				If spec.Output_conn_input_numbers(i) > 0 Then 
                    nl_num_value = spec.Output_conn_input_numbers(i) - 3
				Else
                    nl_num_value = spec.Output_conn_input_numbers(i)
				End If
				If ((spec.Xstim_count + spec.Part_count_totl) = 0) Then
					put_error(spec, buff, "NETLIST error OC - Netlist number should be L H X")
				ElseIf (spec.Part_count_totl = 0) Then 
					put_error(spec, buff, "NETLIST error OC - number """ & nl_num_value & """ should be L H X or between 1.." & spec.xstimLast - 3)
				Else
					put_error(spec, buff, "NETLIST error OC - number """ & nl_num_value & """ should be between 1.." & spec.xstimLast + spec.Part_count_totl - 3)
				End If
			End If
		Next i
		
		' Errors from both loops were collected through put_error and are handed to QUIT_if_Errors
		' together.
		QUIT_if_Errors(spec, buff)
	End Sub
	'================================================
	
	Private Sub Expand_Primitive_netlist(ByRef spec As SpecRecord_h.SpecRecord, ByVal name_in As String, ByRef part_number As Integer, ByRef net_inx As Integer, ByRef nl_inx_new As Integer, ByRef nl_array_new() As Integer)
        '
        'THIS ROUTINE EXPANDS PARTS_FILE PART NETLIST NUMBERS.  IT IS CALLED FOR EACH PART IN THE PARTS_FILE
        'SPCNL_ CONTAINS THE PIN NUMBERS AS A MODEL - NL_SHARE CONTAINS THE ACTUAL CIRCUITS NETLIST NUMBERS
        '
        '%part_number, %net_inx, %nl_inx_new are passed to subs Expand_SubParts and Expand_Primitive_netlist, are incremented in there But NOT DECREMENTED when exit
        '   so these variables are not just temporary loop counters
        '
        Dim prim, input_count_in, i As Integer

        ' A basic part's numbers are already final, so input_count_in entries are copied from
        ' column 1 at net_inx into the new array at nl_inx_new. Both positions then advance by
        ' that count and part_number by one.
        prim = Part_param(name_in, "part_primitive")
        input_count_in = Part_param(name_in, "part_inputs")

        For i = 0 To input_count_in - 1
            nl_array_new(nl_inx_new) = spec.Netlist_number(net_inx + i, 1)
            nl_inx_new = nl_inx_new + 1
        Next i

        net_inx = net_inx + input_count_in
        part_number = part_number + 1  'part_number is only a primitives
    End Sub
	'================================================
    Private Sub Expand_model_netlist(ByRef spec As SpecRecord_h.SpecRecord, ByVal name_in As String, ByRef part_number As Integer, ByRef net_inx As Integer, ByRef nl_inx_new As Integer, ByRef nl_array_new() As Integer)
        ' THIS IS CALLED FROM Expand_MSI_model_netlist AND   Expand_MACRO_model_netlist

        Dim prim As Integer
        Dim i, j As Integer
        Dim pr_pt_name, msi_nl_model As String
        Dim msi_nl_array_model() As String
        Dim msi_nl_array_expand() As String
        Dim nl As String
        Dim sum_inputs, sub_part_inp_cnt As Integer
        Dim netlist_number_tmp As Integer

        'THIS ROUTINE IS CALLED TO EXPAND MSI NETLISTS  -- NOT PRIMITIVES -- OR MACROS
        prim = Part_param(name_in, "part_primitive")

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' MSI MODEL CONTAINS                         120 123 119 L H H H   X0
        'YOU HAVE TO LOOK AT SUPPLIED MX NETLIST    I1  I2  I3
        'THE NL_SHARE ONLY HAS TOP PART

        'MACROS ARE NON-SIMULATABLE

        'PART LEVEL CONTAINS                       I1  I2  I3  121 122 123 119 L H H H   X0
        ' THE NETLIST ONLY HAS THE TOP LEVEL PART
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++


        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'ENTRY FOR MSI IS THE TOP LEVEL FOR MACROS THE PART IS An ALREADY EXPANDED MACRO PART AND ALL OF IT's SUBPARTS
        ' MSI MODEL SPCNL_ partially EXPANDED - I1  I2  I3 121 122 123 119 L H H H   X0

        ' THIS ROUTINE EXPANDS MODEL NL TO PART LEVEL NL FOR A MSI
        '   expand the first level of spcnl_ substituting the parent's netlist numbers in for the topmost part's netlist numbers
        '   pr_pt_name - part number for this pr_pt_name
        '   net_inx - pt_name number netlist start

        ' INPUT NUMBER OR NL NUMBER ARE READ RIGHT TO LEFT FROM THE MAPPER
        ' THE THREE INPUTS ON THE FILLER ON THE DISPLAY HAVE I1 I2 I3 AND EACH REFERS TO THE NUMBER OF LEVELS TO OF MAPPER TO GO FROM LEFT TO RIGHT TO SEE


        'DO EACH PART OF THE MACRO
        'do each subpart - for primitives in msi_nl_model, the expanded netlist number is written to nl_array_new(nl_inx_new)
        msi_nl_model = Initialize_Constants.MSI_model_parts(prim)
        ' The model parts list gives subpart names in order, and the model netlist, with commas
        ' treated as spaces, gives their input tokens back to back. sum_inputs marks where each
        ' subpart's tokens begin.
        msi_nl_array_model = LddSub.Split_String_to_Array(msi_nl_model)
        msi_nl_model = Initialize_Constants.MSI_model_netlist(prim)
        msi_nl_model = Replace(msi_nl_model, ",", " ")
        msi_nl_array_expand = LddSub.Split_String_to_Array(msi_nl_model)

        pr_pt_name = ""
        sum_inputs = 0

        'FIRST EXPAND THE MSI NETLIST NUMBERS THEN GO EXPAND THE REST

        Dim sub_part_count As Integer
        sub_part_count = Part_Info_Array(prim).SubPart_count
        For j = 1 To sub_part_count
            pr_pt_name = msi_nl_array_model(j - 1)

            sub_part_inp_cnt = Part_param(pr_pt_name, "part_inputs")
            nl = ""

            ' Each subpart reads exactly its own input count of tokens, so the model netlist must
            ' hold at least the sum of all subpart inputs.
            For i = sum_inputs To (sub_part_inp_cnt + sum_inputs - 1)
                nl = UCase(msi_nl_array_expand(i))
                If nl = "L" Then  'L =1 
                    netlist_number_tmp = 1
                ElseIf nl = "H" Then  'H =2 
                    netlist_number_tmp = 2
                ElseIf nl = "X" Then  'X =3 
                    netlist_number_tmp = 3
                ElseIf (Left(nl, 1) = "I") Then 'A nl number from the MSI model has ben changed to and I1(numberx) or I2(numberx)
                    netlist_number_tmp = CInt(Mid(nl, 2)) ' the # in from top part level netlist number may be L H or 1..99
                    netlist_number_tmp = spec.Netlist_number(net_inx + netlist_number_tmp - 1, 1)
                ElseIf (Left(nl, 1) = "#") Then
                    ' A # token is an absolute number shifted past L/H/X; here no message is
                    ' shown.
                    netlist_number_tmp = CInt(Mid(nl, 2)) + 3
                ElseIf (IsNumeric(nl)) Then
                    ' A plain number is shifted past L/H/X, the stimulus nets and the part_number
                    ' - 1 parts before this block, because part_number counts from 1. With
                    ' Xstim_count 4 and part_number 5, "2" becomes 2 + 3 + 4 + 4 = 13.
                    netlist_number_tmp = CInt(nl)
                    netlist_number_tmp = netlist_number_tmp + 3 + spec.Xstim_count + part_number - 1
                Else
                    MsgBox("MSI/Macro netlist char error: " & nl)
                End If
                ' net_inx and part_number are only read here; callers advance them once the block
                ' is written.
                nl_array_new(nl_inx_new) = netlist_number_tmp
                nl_inx_new = nl_inx_new + 1
            Next i
            sum_inputs = sum_inputs + Part_param(pr_pt_name, "part_inputs")
        Next j

    End Sub
    '================================================
    Private Sub Expand_MSI_model_netlist(ByRef spec As SpecRecord_h.SpecRecord, ByVal name_in As String, ByRef part_number As Integer, ByRef net_inx As Integer, ByRef nl_inx_new As Integer, ByRef nl_array_new() As Integer)

        Dim msi_name As Integer
        Dim msi_inpcnt_in As Integer


        'BECAUSE THIS IS PART OF A RECURSE ROUTINE, THIS FOLLOWING TO EXPAND THE NETLISTS FROM THE TOP LEVEL DOWN
        Expand_model_netlist(spec, name_in, part_number, net_inx, nl_inx_new, nl_array_new)

        msi_name = Part_param(name_in, "part_primitive")

        msi_inpcnt_in = Part_param(name_in, "part_inputs")
        'COUNTS THE NUMBER OF MSI INPUTS

        net_inx = net_inx + msi_inpcnt_in

        'count the number of parts assiciated with this MSI
        part_number = part_number + Part_Info_Array(msi_name).SubPart_count

    End Sub

    '================================================
    Private Sub Expand_Netlist_for_Macro_Subparts(ByRef spec As SpecRecord_h.SpecRecord, ByVal name_in As String, ByVal macro_part_number As Integer, ByVal net_inx As Integer)

        ' THE LENGTH OF THE NETLIST IN NEW NETLIST CAN BE DIFFERENT THAN RHE PRECEEDING MACRO WITH THAT PART NUMBER BEING EXPANDED (MINUS OR PLUS INPUT NETLIST COUNTS)
        ' THE PRECEEDING MACRO WITH THAT PART NUMBER MAY HAVE BEEN EXPANDED MORE THAN ONE TIME
        ' THE PRECEEDING MACRO NETLIST IS AFTER THE NETLIST FOR THE PART BEFORE THAT PART

        Dim i As Integer
        ' The macro's expansion is built in this local array. macro_part_number and net_inx are
        ' ByVal copies, so the caller's counters are untouched.
        Dim nl_array_new(50002) As Integer

        Dim nl_inx_new As Integer
        Dim inp_new, inp_old As Integer
        Dim prim As Integer

        nl_inx_new = 0

        Expand_model_netlist(spec, name_in, macro_part_number, net_inx, nl_inx_new, nl_array_new)

        prim = Part_param(name_in, "part_primitive")

        'SAVE THE NETLIST PASSED OR CALCULATED FOR EVERY SUBPART - THEY ALL HAVE THE SAME NETLIST_SIZE

        'SAVE THE PRECEEDING PARTS EXPANDED NETLIST NUMBERS IN TO NEW_NL WITH THE CORRECT OFFSET OF NETLIST NUMBERS
        Dim netlist_number_save(UBound(spec.Netlist_number)) As Integer
        ' Column 1 is saved first because the in-place write below overwrites entries that still
        ' have to be moved.
        For i = 0 To UBound(spec.Netlist_number)
            netlist_number_save(i) = spec.Netlist_number(i, 1)
        Next i

        ' inp_new is the macro's own input count, the entries being replaced, and inp_old is how
        ' much the list grows. For example, a 3-input macro expanding to 8 numbers gives inp_old
        ' 5.
        inp_new = Part_Info_Array(prim).Input_count
        inp_old = nl_inx_new - inp_new


        For i = net_inx To net_inx + nl_inx_new - 1
            spec.Netlist_number(i, 1) = nl_array_new(i - net_inx)
        Next i

        Dim old_lim As Integer


        old_lim = UBound(netlist_number_save)
        ' Later entries shift by inp_old: in the example, the saved entry at net_inx + 3 lands at
        ' net_inx + 8. When the list shrinks, the limit drops by the same amount so reads stay
        ' within the saved copy. When it grows, the last inp_old saved entries fall off the end.
        If inp_old < 0 Then old_lim = old_lim + inp_old
        For i = net_inx + nl_inx_new To old_lim
            spec.Netlist_number(i, 1) = netlist_number_save(i - nl_inx_new + inp_new)
        Next i
        ' Netlist_number_inx follows the list length, so it grows or shrinks with the splice.
        spec.Netlist_number_inx += inp_old
    End Sub
    '================================================
    Private Sub Expand_MACRO_model_netlist(ByRef spec As SpecRecord_h.SpecRecord, ByVal name_in As String, ByRef part_number As Integer, ByRef net_inx As Integer, ByRef nl_inx_new As Integer, ByRef nl_array_new() As Integer)
        Dim prim As Integer
        Dim i As Integer
        Dim macro_model_partially_expanded As String
        Dim macro_array_partially_expanded() As String
        Dim macro_submodule_part_name As String

        'CAUTION - THIS IS NEEDED EARLIER WHEN THE TOP NETLISTS ARE EXPANDED TO LOWER LEVEL NETLIST - THE TOPMOST PART_NUMBER IS NOT CHANGED
        Expand_Netlist_for_Macro_Subparts(spec, name_in, part_number, net_inx)

        ' prim = Its prim NUMBER in the params_file_array to get its partial expandedd SPCNL_ netlist number
        prim = Part_param(name_in, "part_primitive")

        'ENTRY FOR MSI EXPANSION IS THE TOP LEVEL HOWEVER FOR MACROS THE PART IS An ALREADY EXPANDED MACRO PART AND ALL OF IT's SubPARTS
        'MSI MODEL IS PARTIALLY EXPANDED 121 122 123 119 L H H H  X0

        'PART LEVEL CONTAINS                I1  I2  I3  121 122 123 119 L H H H  X0
        'THE NETLIST IS FULLY EXPANDED EXCEPT FOR PHANTOM PARTS WHICH CHANGE THE NETLIST SIZE

        'DO EACH PART OF THE MACRO
        macro_model_partially_expanded = Initialize_Constants.MSI_model_parts(prim)
        ' Because the expansion was spliced in first, each subpart below finds its own actual
        ' inputs at net_inx, just as a top-level part would.
        macro_array_partially_expanded = LddSub.Split_String_to_Array(macro_model_partially_expanded)
        macro_submodule_part_name = ""

        'DO EACH MSI DRAWING PART OF MACRO model_part    model_nl
        For i = 1 To Part_Info_Array(prim).SubPart_count

            macro_submodule_part_name = macro_array_partially_expanded(i - 1)
            ' prim is reused per subpart, but the For bound was evaluated once at loop start, so
            ' the number of subparts visited does not change.
            prim = Part_param(macro_submodule_part_name, "part_primitive")

            'see if this part is a primitive or a sub-MSI or sub-macro
            If (Part_Info_Array(prim).MSI_Name = "") Then
                'this subpart of MSI is a primitive - not an another MSI model - just expand this prim into the mx netlist
                Expand_Primitive_netlist(spec, macro_submodule_part_name, part_number, net_inx, nl_inx_new, nl_array_new)

            ElseIf prim < 37 OrElse MSI_model_parts_are_all_Primitives(prim) Then
                'this subpart of MACRO is an MSI model - may be counters, adders etc(prims 0 thru 36 are MSIs) - go expand it and return
                Expand_MSI_model_netlist(spec, macro_submodule_part_name, part_number, net_inx, nl_inx_new, nl_array_new)
            Else
                'this subpart of MACRO is a partially expanded macro - expand it and return, go back to the beginning of this routine
                Expand_MACRO_model_netlist(spec, macro_submodule_part_name, part_number, net_inx, nl_inx_new, nl_array_new)
            End If
        Next i
    End Sub
    '================================================
    Friend Function MSI_model_parts_are_all_Primitives(ByVal prim As Integer) As Boolean
        Dim i As Integer
        Dim msi_model, macro_submodule_part_name As String
        Dim macro_array_partially_expanded() As String

        msi_model = Initialize_Constants.MSI_model_parts(prim)
        macro_array_partially_expanded = LddSub.Split_String_to_Array(msi_model)

        ' Returns False at the first subpart whose primitive index is 21 or more, otherwise True.
        ' Callers then treat such a part as a block instead of a macro.
        For i = 0 To UBound(macro_array_partially_expanded)
            macro_submodule_part_name = macro_array_partially_expanded(i)
            If Part_param(macro_submodule_part_name, "part_primitive") >= 21 Then Return False
        Next
        Return True
    End Function
    '================================================
    Friend Sub Expand_Netlist_Main(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord, ByVal Snk_count_inp_pins As Integer)
        Dim k, k1 As Integer
        Dim net_inx_new, net_inx As Integer
        Dim new_nl As String
        Dim new_count As Integer
        Dim productsize As Integer
        ' Results go to a local array so reads from spec.Netlist_number at net_inx are not
        ' overwritten as the list grows; only macro splices change spec.Netlist_number during the
        ' loop.
        Dim netlist_number_new(50002) As Integer

        'EACH PART (IN/OUT NTS) THAT IS COPIED FROM THE INITIAL PART_LIST TO THE ACTUAL PART LIST
        net_inx_new = 0 : net_inx = 0
        ' Entry 0 is copied unchanged and both positions start at 1, matching the part input
        ' positions used by Copy_and_Expand_Parts. new_count numbers parts from 1.
        netlist_number_new(net_inx_new) = spec.Netlist_number(net_inx, 1)
        net_inx = net_inx + 1
        net_inx_new = net_inx_new + 1
        new_nl = ""
        new_count = 1

		For k = 1 To spec.Initial_part_name_count_totl
			For k1 = 1 To spec.Parts_list_Initial(k).Part_count_hi
				new_nl = Full_part_name(spec.Parts_list_Initial(k))
				If (spec.Parts_list_Initial(k).MSI_Name = "") Then
					'copy primitive part info from Part_list_Initial to part_list
					Expand_Primitive_netlist(spec, new_nl, new_count, net_inx, net_inx_new, netlist_number_new)
				Else
                    ' Same test as in Expand_MACRO_model_netlist: a primitive index below 37, or a
                    ' model made only of basic parts, is expanded as a block; anything else as a
                    ' macro.
                    If spec.Parts_list_Initial(k).Primitive < 37 OrElse MSI_model_parts_are_all_Primitives(spec.Parts_list_Initial(k).Primitive) Then
                        Expand_MSI_model_netlist(spec, new_nl, new_count, net_inx, net_inx_new, netlist_number_new)
                    Else
                        Expand_MACRO_model_netlist(spec, new_nl, new_count, net_inx, net_inx_new, netlist_number_new)
                    End If
                End If
			Next k1
		Next k

        'net_inx_new = number of netlist numbers in netlist_number_new() for all parts
        For k = 0 To net_inx_new - 1
            spec.Netlist_number(k, 1) = netlist_number_new(k)
        Next k
        ' productsize is the written count minus the read count. With only basic parts and blocks,
        ' reading 10 entries and writing 25 grows Netlist_number_inx by 15.
        productsize = net_inx_new - net_inx
        spec.Netlist_number_inx += productsize

        ' Checking runs after the copy back, with the input total of the expanded part list.
        Check_NetList_number(spec, buff, Snk_count_inp_pins)

	End Sub
	'===========================================
End Module

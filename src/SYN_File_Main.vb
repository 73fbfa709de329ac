Option Strict Off
Option Explicit On
''' <summary>
''' Flattens the circuit's initial part list into the working part list, then hands off to netlist
''' expansion. Check_and_Expand_Parts_and_Netlist resets the counters and calls
''' Copy_and_Expand_Parts. That routine copies basic parts as they are and sends each compound part
''' into the recursive Expand_SubParts. Expand_SubParts uses Expand_msi_netlist to rewrite a nested
''' part's model numbers into its caller's numbers. Afterwards the output connector's inputs are
''' decoded from the end of the initial netlist, and Expand_Netlist_Main rebuilds the connection
''' numbers. Numbers 1, 2 and 3 stand for L, H and X, so every numeric net is shifted by 3.
''' </summary>
Module SYN_File_Main
'================================================
	Private Function Expand_msi_netlist(ByRef spec As SpecRecord_h.SpecRecord, ByVal parent_name As String, ByVal part_number_offset As Integer, ByVal top_msi_input_nl As String, ByVal sub_part_msi_nl As String) As String
		
		Dim k As Integer
		Dim sub_array() As String
		Dim top_array() As String
		Dim number_chr As String
		' top_array holds the caller's actual net numbers, one per caller input, and sub_array
		' holds the model tokens for this subpart's inputs. Each model token becomes exactly one
		' number, so the result has as many space-separated entries as sub_array.
		top_array = LddSub.Split_String_to_Array(top_msi_input_nl)
		sub_array = LddSub.Split_String_to_Array(sub_part_msi_nl)
		
		number_chr = ""
		Dim new_Nl_number As Integer
		Dim new_nl As String
		new_nl = ""

        For k = 0 To UBound(sub_array)
			
			number_chr = UCase(sub_array(k))
			
			' L, H and X map to the fixed numbers 1, 2 and 3 reserved for constant levels.
			If (number_chr = "L") Then
				new_Nl_number = 1
			ElseIf (number_chr = "H") Then 
				new_Nl_number = 2
			ElseIf (number_chr = "X") Then 
				new_Nl_number = 3
			ElseIf (Left(number_chr, 1) = "I") Then 
				new_Nl_number = CInt(Mid(number_chr, 2))
				new_Nl_number = CInt(top_array(new_Nl_number - 1))
            ElseIf (Left(number_chr, 1) = "#") Then
                MsgBox("The macro file for the """ & parent_name & """ part is out-of-date and should be rebuilt using the LDD ""Macro Block"" mode")
                new_Nl_number = CInt(Mid(number_chr, 2)) + 3
			ElseIf (IsNumeric(number_chr)) Then 
				new_Nl_number = CInt(number_chr)
				new_Nl_number = new_Nl_number + 3 + spec.Xstim_count + part_number_offset
			Else
				MsgBox("Expand_msi_netlist char error: " & number_chr)
			End If
			new_nl = new_nl & CStr(new_Nl_number) & " "
		Next k
		Expand_msi_netlist = Trim(new_nl)
		
	End Function
'=====================================================
	Private Sub Expand_SubParts(ByRef spec As SpecRecord_h.SpecRecord, ByRef Snk_count_inp_pins As Integer, ByVal top_parent_name As String, ByVal part_name As String, ByVal part_number_offset As Integer, ByRef pt_inx As Integer, ByVal top_msi_input_nl As String, ByRef msi_sub_pt_ID As Integer, ByVal expand_subparts_level As Integer, ByRef Part_depth As Integer, ByRef prim_assigned_count As Integer, ByVal parent_name_of_displayed_parts As String)

        'THIS RECURSIVE ROUTINE EXPANDS SUBPARTS ( M44-PRE_SETA, SOP1_M44-FALL_EDGEA
        '   MSI PARTS ARE EXPANDED TO THE LOWEST PRIMITIVE LEVEL
        '   MSIs CAN HAVE nested MSIs, 5 levels have tested at this time
        '     IN LDD - MSIs cannot have Macros, Macros cannot have MSIs or nested macros

        'spec.show_array [part_count_totl] contains for each part the top macro/msi name and its subpart ID#, Many parts containt the same top macro/msi name
        'when expand_subparts_levelnet [i] = [spec.Circuit_Zoom_Count] increment the subpart ID by 1 (the input parameter nets %msi_sub_pt_ID is NOT a global var)
        'spec.parts_list [part_count_totl] contains the primitives for only the 1 part selected for display (Net/node display/simulation)
        'spec.parts_list [] array contains each primitive that is displayed

        Dim k As Integer
        ' Each call handles one compound part. It walks its model list in order, appends every
        ' basic part to spec.Parts_list at the shared index pt_inx, and recurses into nested
        ' compound parts one level deeper. pt_inx, Snk_count_inp_pins, msi_sub_pt_ID, Part_depth
        ' and prim_assigned_count are ByRef, so their changes carry across siblings and back to
        ' the caller. part_number_offset, top_msi_input_nl and parent_name_of_displayed_parts are
        ' ByVal, so changes reach only later iterations of this loop and deeper calls.
        Dim primitive As Integer
        Dim sub_array() As String
        Dim sub_part_name, new_netlist As String
        Dim input_cnt As Integer
        Dim net_cnt As Integer
        Dim new_pt_offset As Integer
        Dim Top_msi_name As Integer

        ' Part_depth rises on entry and falls at exit, so it equals the recursion depth; the
        ' deepest value is kept in spec.Part_depth_Max just before returning.
        Part_depth += 1

        spec.MSI_count += 1 ' increment and save the # of MSIs with nested parts which are expanded

        primitive = Ldd_Main.Part_param(part_name, "part_primitive")

        sub_part_name = ""
        new_netlist = ""
        input_cnt = 0

        ' The model parts entry is a space-separated list of subpart names, used in order by the
        ' loop; only the first SubPart_count names are read.
        sub_part_name = Initialize_Constants.MSI_model_parts(primitive)
        sub_array = LddSub.Split_String_to_Array(sub_part_name)

        ' net_cnt marks where the current subpart's inputs start in the parent's model netlist,
        ' which lists every subpart's inputs back to back in parts-list order.
        net_cnt = 0
        '>>===================================================================for each subpart of this part
        For k = 1 To Part_Info_Array(primitive).SubPart_count
            'sub_part_name is a part in the MSI model_file
            sub_part_name = sub_array(k - 1)
            'input_cnt needed for msi_nl
            input_cnt = Ldd_Main.Part_param(sub_part_name, "part_inputs")

            ' An empty msi_name marks a basic part; anything else is itself compound and is
            ' expanded by recursion below.
            If Part_param(sub_part_name, "msi_name") = "" Then

                'this subpart of MSI is a primitive

                'ADD THIS PARTS INPUT PINS
                Snk_count_inp_pins = Snk_count_inp_pins + Ldd_Main.Part_param(sub_part_name, "part_inputs")
                'the netlist numbers are in ascending order (see Expand_MSI_model_netlist)
                spec.Part_count_totl += 1
                pt_inx += 1
                ' The new entry starts as a copy of the library record for this primitive, then
                ' gets a single-instance count and the input count read above.
                spec.Parts_list(pt_inx) = Part_Info_Array(Part_param(sub_part_name, "part_primitive"))

                spec.Parts_list(pt_inx).Part_count_lo = 1
                spec.Parts_list(pt_inx).Part_count_hi = 1
                spec.Parts_list(pt_inx).Input_count = input_cnt


                'IN LDD MSI PARTS CAN NOT HAVE MACROS - MACROS ARE NON-SIMULATABLE AND WILL BE DELETED WHEN LOADING MSI LIBRARY
                'EACH NESTED MSI PARANT PART IS CONVERT TO NET/ND NODES PARTS

                'FOR NET/ND DISPLAY - CONVERT PRIMITIVES TO NET/ND NODES
                If (expand_subparts_level >= spec.Circuit_Zoom_Count) Then

                    ' At or past the zoom level, the primitive is labelled with its topmost
                    ' displayed block and a sequence number. When Circuit_Zoom_Count is 0 this
                    ' test always holds, so every primitive carries its top-level block and
                    ' consecutive SubPartID values.
                    Top_msi_name = Ldd_Main.Part_param(top_parent_name, "part_primitive")
                    spec.Parts_list(pt_inx).MSI_Name = Part_Info_Array(Top_msi_name).MSI_Name

                    'CAUTION - this net nl has not been expanded to top level - the spcnl_ topmost could be an MSI
                    spec.Parts_list(pt_inx).MSI_Input_nl = top_msi_input_nl

                    spec.Parts_list(pt_inx).MSI_Output_count = Part_Info_Array(Top_msi_name).MSI_Output_count
                    spec.Parts_list(pt_inx).MSI_Primitive = Part_Info_Array(Top_msi_name).MSI_Primitive
                    spec.Parts_list(pt_inx).SubPart_count = Part_Info_Array(Top_msi_name).SubPart_count

                    ' msi_sub_pt_ID restarts at 0 whenever a new display block begins, so IDs
                    ' count from 1 within a block and continue across recursive calls inside it.
                    msi_sub_pt_ID = msi_sub_pt_ID + 1 '(variable msi_sub_pt_ID not a global)
                    spec.Parts_list(pt_inx).SubPartID = msi_sub_pt_ID
                End If

                'INCREMENT TO SHOW PART FOR NET/ND NODE DISPLAY 
                If (spec.Circuit_Zoom_Count > 0) Then
                    ' Primitives from one level above the zoom level downward are counted toward
                    ' the displayed parent. When the count reaches that parent's subpt_cnt_total,
                    ' the offset for later siblings in this loop moves to the current end of the
                    ' parts list and the count restarts.
                    If (expand_subparts_level >= (spec.Circuit_Zoom_Count - 1)) Then
                        prim_assigned_count = prim_assigned_count + 1
                        If (prim_assigned_count = Ldd_Main.Part_param(parent_name_of_displayed_parts, "subpt_cnt_total")) Then
                            part_number_offset = pt_inx
                            prim_assigned_count = 0
                        End If
                    End If
                End If

                ' ROM contents come from names. A part named ROM4_AB (any case) gives its subparts
                ' "gAB"; otherwise a subpart named rom_X gets "X". The parent-name test wins when
                ' both apply.
                If StrComp(Left(part_name, 5), "ROM4_", vbTextCompare) = 0 Then
                    spec.Parts_list(pt_inx).Rom_data = "g" & Mid(part_name, 6)
                ElseIf StrComp(Left(sub_part_name, 4), "rom_", vbTextCompare) = 0 Then
                    spec.Parts_list(pt_inx).Rom_data = Mid(sub_part_name, 5)
                End If

                net_cnt = net_cnt + input_cnt

            Else

                ' By default a nested compound part inherits the caller's top parent, offset and
                ' netlist. With no zoom, the whole tree is therefore numbered against the topmost
                ' block.
                Dim new_top_parent_name As String = top_parent_name
                new_pt_offset = part_number_offset
                new_netlist = top_msi_input_nl
                Dim new_expand_level As Integer = expand_subparts_level

                If (spec.Circuit_Zoom_Count > 0) Then
                    If (expand_subparts_level < spec.Circuit_Zoom_Count) Then

                        'DISPLAY OF MSIs has higher priority than nested MSI
                        'Convert nested MSIs to NETs for Net/ND display

                        'CONVERT MSI  NETLIST NUMBERS TO CALLING PARTS NETLIST NUMBERS AND SAVE THAT AS THE NEW NETLIST
                        ' DON'T CONVERT NETLIST NUMBERS TO THE TOPMOST PART - KEEP THEM AT THE CALLING PARTS NETLIST NUMBERS

                        Dim new_nl_sub_part_in As String
                        new_nl_sub_part_in = ""
                        new_nl_sub_part_in = Initialize_Constants.MSI_model_netlist(primitive)
                        new_nl_sub_part_in = Replace(new_nl_sub_part_in, ",", " ")
                        Dim new_nl_sub_array() As String
                        new_nl_sub_array = LddSub.Split_String_to_Array(new_nl_sub_part_in)

                        Dim nl_range As String
                        nl_range = ""
                        Dim nl_k As Integer
                        ' Tokens net_cnt through net_cnt + input_cnt - 1 are this subpart's
                        ' inputs. For example, after subparts with 2 and 3 inputs, a 2-input
                        ' subpart uses tokens 5 and 6.
                        For nl_k = net_cnt To net_cnt + input_cnt - 1
                            nl_range = nl_range & new_nl_sub_array(nl_k) & " "
                        Next nl_k
                        nl_range = Trim(nl_range)
                        If input_cnt > 0 Then new_netlist = Expand_msi_netlist(spec, top_parent_name, part_number_offset, top_msi_input_nl, nl_range)
                        new_top_parent_name = sub_part_name
                        msi_sub_pt_ID = 0

                    End If
                End If

                'SAVE THE NAME OF EACH PART THAT GETS DISPLAYED DUE TO NET/ND DISPLAY ZOOM LEVEL
                If spec.Circuit_Zoom_Count > 0 Then
                    ' Exactly one level above the zoom level, the nested part becomes the parent
                    ' whose subpart total drives prim_assigned_count.
                    If expand_subparts_level = (spec.Circuit_Zoom_Count - 1) Then
                        parent_name_of_displayed_parts = sub_part_name
                    End If
                End If

                If spec.Circuit_Zoom_Count > 0 Then
                    If expand_subparts_level < spec.Circuit_Zoom_Count Then
                        ' Above the zoom level, the nested part's relative numbers count from the
                        ' parts already placed, which is pt_inx at this point.
                        new_pt_offset = pt_inx
                    End If
                End If

                new_expand_level = new_expand_level + 1
                Expand_SubParts(spec, Snk_count_inp_pins, new_top_parent_name, sub_part_name, new_pt_offset, pt_inx, new_netlist, msi_sub_pt_ID, new_expand_level, Part_depth, prim_assigned_count, parent_name_of_displayed_parts)
                net_cnt = net_cnt + input_cnt
            End If

        Next k
        '>>=================================================================== end of for-k - for each subpart of this part

        spec.Part_depth_Max = Maximize(spec.Part_depth_Max, Part_depth)

        Part_depth = Part_depth - 1

    End Sub

'================================================
    Private Sub Copy_and_Expand_Parts(ByRef spec As SpecRecord_h.SpecRecord, ByRef Snk_count_inp_pins_initial As Integer, ByRef Snk_count_inp_pins As Integer)

        'THIS ROUTINE CHECKS AND COUNTS EACH PARTS INPUTS AND OUTPUTS
        'EACH MSI trace circuit HAS SUBJUNCTIONS - OUTPUTS FED BACK TO THE INPUTS

        'COMPANION PARTS ARE ADDED TO THE LIST OF PARTS
        'AND 2ND OUTPUTS (FOR COUNTERS AND ADDERS) ARE ADDED TO THE LIST OF PARTS AS MSI NAME "ADDER_CARRY_NL" OR "RIPPLE_CARRY"

        'MSI - INPUT - NETLIST NUMBERS THE MSI OUTPUT = NETLIST NUMBER OF mODEL ITSELF
        '      - EXANDED FOR SUBJUNTIONS, FOR COMPANION PART, SECOND ADDDER OR COUNTER OUTPUT PINS
        '      - CONTAINS THE OUTPUT PIN NUMBERS OF 2 OUTPUT PART - "ADDER_CARRY_NL"  "RIPPLE_CARRY_NL"
        '      - CONTAINS THE OUTPUT PIN NUMBERS OF MSI MODEL ITSELF
        '      - USED AS INPUT NETLIST NUMBER FOR CALLING PART WHEN PLACED ON DISPLAY
        '      - MSI FOR TRACE CIRCUIT DESIGN HAS SUBJUNCTIONS WHICH CONNECT OUTPUTS BACK TO INPUTS
        '        SO NOT AS DEFINED IN THE PARTS FILE
        '      - FOR CURRENT LDD EACH MSI TYPE HAS A FIXED TOTAL NETLIST SIZE OF:  MSI_FILTER_SIZE

        'IMPORTANT NOTE  - MSI - SPECIAL CASE
        ' ADDERs and COUNTERs have 2 outputs - a count output and a CARRY output - the CARRY output on a RIGHT HALF ADDER is an output but other LEFT and RIGHT HALF ADDER and COUNTER BITs are subjunctions
        ' the CALLING PART HAS ONE OUTPUT - A OPTIONAL 2ND OUTPUT (CARRY) IS ADD AS A SpecRecord_h.PartRecord (IT HAS NO INPUT NODES)
        '   - the original MSI model spcnl_ - contains the original output and input pin numbers - 
        '   - the "Parts_list.MSI_input_nl" contains the input and output pin numbers of the MSI - used by netlist expansion


        Dim k As Integer
        Dim m As Integer
        Dim i As Integer
        ' pt_index counts parts already written to spec.Parts_list, and net_index reads column 1
        ' of spec.Netlist_number. net_index starts at 1 because Expand_Netlist_Main also copies
        ' entry 0 separately before any part.
        Dim pt_index As Integer = 0
        Dim net_index As Integer = 1
        Dim old_net_index As Integer
        Dim msi_sub_pt_ID As Integer
        Dim part_full_name, prt_name, new_netlist As String
        Dim part_depth As Integer
        Dim Prim_assigned_count As Integer
        Dim parent_name_of_displayed_parts As String
        part_depth = 0
        Prim_assigned_count = 0
        msi_sub_pt_ID = 0
        parent_name_of_displayed_parts = ""

        For k = 1 To spec.Initial_part_name_count_totl
            'sNK_COUNT_INP_PINS_INITIAL IS INITIALIZED ONCE AND USED TO CALCULATE THE NUMBER OF OUTPUT CONNECTOR INPUTS
            'ALSO USED BY  expand_Netlist
            Snk_count_inp_pins_initial = Snk_count_inp_pins_initial + (spec.Parts_list_Initial(k).Input_count * spec.Parts_list_Initial(k).Part_count_hi)

            ' Each entry is placed Part_count_hi times, and the initial input total above is
            ' weighted by Part_count_hi too. part_depth restarts for every instance.
            For i = 1 To spec.Parts_list_Initial(k).Part_count_hi
                part_depth = 0
                ' Entries without an MSI name are basic parts: they consume their inputs and are
                ' copied unchanged. Blocks and macros alike go through Expand_SubParts.
                If (spec.Parts_list_Initial(k).MSI_Name) = "" Then

                    'PRIMITIVE PARTS - NO SUBPARTS
                    net_index = net_index + spec.Parts_list_Initial(k).Input_count

                    'ADD THIS TO GET THE TOTAL # OF INPUT PINS
                    Snk_count_inp_pins = Snk_count_inp_pins + spec.Parts_list_Initial(k).Input_count

                    'EACH PART (IN/OUT NTS) THAT IS COPIED FROM THE INITIAL PART_LIST TO THE ACTUAL PART LIST
                    spec.Part_count_totl += 1
                    pt_index += 1
                    old_net_index = pt_index 'not used for primitive
                    spec.Parts_list(pt_index) = spec.Parts_list_Initial(k)

                Else

                    part_full_name = Full_part_name(spec.Parts_list_Initial(k))
                    prt_name = part_full_name 'prt_name is used not part_full_name
                    parent_name_of_displayed_parts = part_full_name

                    'CONVERT NETLIST NUMBERS TO CALLING PARTS NETLIST NUMBERS FOR THE MSI TRACE COMPANION PARTS
                    'so each part gets the netlist nysbers that it references

                    'spec.netlist_number_inx = index into netlist_number() for primitives, netlist_number() has NLs for L=1 H=2 X=3 and for part primitives
                    'input_cnt = input count of the Part_list_Initial(count) and get the top level netlist
                    'netlist nums must be increasing order


                    old_net_index = pt_index
                    new_netlist = ""

                    For m = 0 To spec.Parts_list_Initial(k).Input_count - 1
                        'change the netlist number of this part to the referencing parts netlist number
                        'For counters, the carry in comes from the carry out of another counter
                        new_netlist = new_netlist & CStr(spec.Netlist_number(net_index + m, 1)) & " "
                    Next m
                    new_netlist = Trim(new_netlist)
                    net_index = net_index + spec.Parts_list_Initial(k).Input_count

                    'IMPORTANT - THIS CALL ONLY EXPANDS THE TOP PART - RECURSIVE CALLS EXPAND THE SUBPARTS

                    msi_sub_pt_ID = 0
                    ' Expansion starts at level 0 with the part as its own top parent. The offset
                    ' is the number of parts already placed.
                    Expand_SubParts(spec, Snk_count_inp_pins, part_full_name, prt_name, old_net_index, pt_index, new_netlist, msi_sub_pt_ID, 0, part_depth, Prim_assigned_count, parent_name_of_displayed_parts)
                End If
            Next i

        Next k
    End Sub
    '================================================
    '================================================
    Friend Sub Check_and_Expand_Parts_and_Netlist(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)

        spec.Part_count_totl = 0
        spec.MSI_count = 0

        Dim Snk_count_inp_pins_initial As Integer : Snk_count_inp_pins_initial = 0
        Dim Snk_count_inp_pins As Integer : Snk_count_inp_pins = 0
        Dim strSplit() As String
        Dim i As Integer

        Copy_and_Expand_Parts(spec, Snk_count_inp_pins_initial, Snk_count_inp_pins)

        spec.partLast = spec.partFirst + spec.Part_count_totl - 1


        ' The section's initial netlist lists all part inputs first and the output connector's
        ' inputs last. For example, 12 tokens with 9 part inputs leaves 3 connector inputs, taken
        ' from tokens 9, 10 and 11.
        strSplit = Split(Trim(spec.NETLIST_initial(spec.Netlist_Section_count)), " ")
        spec.Output_conn_input_count = UBound(strSplit) + 1 - Snk_count_inp_pins_initial

        If (spec.Output_conn_input_count > 50) Then
            put_error_and_quit(spec, buff, "NETLIST error - Output connector has more than (" & 50 & ") inputs")
        End If

        'CLEAR THE ARRAY
        For i = 0 To UBound(spec.Output_conn_input_numbers)
            spec.Output_conn_input_numbers(i) = 0
        Next i

        Dim strNewnuI As String
        For i = 0 To spec.Output_conn_input_count - 1
            strNewnuI = UCase(strSplit(i + Snk_count_inp_pins_initial))
            ' Numeric tokens are shifted past 1..3, so "4" becomes 7; L, H and X map to 1, 2 and
            ' 3. Any other token leaves the entry at 0.
            If (IsNumeric(strNewnuI)) Then
                spec.Output_conn_input_numbers(i) = CInt(strSplit(i + Snk_count_inp_pins_initial)) + 3
            Else
                If (strNewnuI = "L") Then spec.Output_conn_input_numbers(i) = 1
                If (strNewnuI = "H") Then spec.Output_conn_input_numbers(i) = 2
                If (strNewnuI = "X") Then spec.Output_conn_input_numbers(i) = 3
            End If
        Next i

        ' Expansion receives the input total of the fully expanded part list, which
        ' Check_NetList_number compares against the netlist length.
        Expand_Netlist_Main(spec, buff, Snk_count_inp_pins)

    End Sub
    '===========================================
End Module

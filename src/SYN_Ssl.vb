''' <summary>
''' Holds NOT_Fn, the inverter-to-source map that BUILD_Sink_Stim_list_NOT_Fn fills and
''' BUILD_Sink_Stim_list_2 reads when netlisted circuits are filtered, so the map must be rebuilt
''' before any pass that relies on it.
''' </summary>
Module SYN_Ssl

    'The SSL is a DOUBLE array of Output numbers which are allowed to connect to each input pin.
    'This DOUBLE array handles all Case 1 constraints.  These constraints kill partitions,
    'and reduce the number of nets to be routed between now and inserting.

    'The list also serves as a basis (starting) point for more detailed constraints
    'applied by the propagation algorithm, and used in the AutoConnect process.

    '   1: Build an Interconnect Linear Opportunity Net List  (SSL)         (Source to Sink List)
    'a: Build a preliminary SSL with pullups off, break each line up into
    '111111111111122222222222222333333333333333333333333333
    'Position	  Sinks	  Sources
    '    1	      1	       1,2,3,4,5,6,12,13,16,17...
    'The sinks are 8 bit field (1 byte) numbers.  The sources are 16 bits.

    Dim NOT_Fn(45) As Integer

    ''' <summary>
    ''' Keeps the shared running counter Dup_part_count across sinks taken in order. A pin with
    ''' Duplicate_part 0 resets it, and 1 (or 3 on a one-input part) adds one; any other value
    ''' leaves it as it was. For example, pins with Duplicate_part 1, 1, 3 (two inputs), 0, 1 leave
    ''' the counter at 1, 2, 2, 0, 1.
    ''' </summary>
    Private Sub Calculate_Dup_part_count(ByRef i_snk As Integer)    '010104
        'Reset the counter each time we hit a part 1.  For singleton parts
        'this count is almost always zero for the input parts.
        '060818 BUG FIX
        'This routine was setting Dup part count to 0 anytime count was 0
        'when part and input might not be a pullup or ground.  This bug
        'allowed out pins to use signals with 0 dup counts as with parts w 0
        'if not pullup/ground - on out pin.  Change (also below) to code
        'to prevent out pin from changing a previously high dup count to 0
        If Input_pin(i_snk).Duplicate_part = 0 Then
            Dup_part_count = 0
        End If
        ' Both tests run in turn, but Duplicate_part 0 can never also count, so a reset pin always
        ' leaves the counter at exactly 0.
        If Input_pin(i_snk).Duplicate_part = 1 Or (Input_pin(i_snk).Duplicate_part = 3 _
                                    And Input_pin(i_snk).Input_count = 1) Then  '101027
            Dup_part_count += 1
        End If
    End Sub
    ''' <summary>
    ''' First pass over the sink rows. Every sink but the last may get pullups and grounds, skipped
    ''' when netlisted circuits are filtered; the last sink, the out pin, gets the 0, 1 or X stimuli
    ''' instead. Each helper returns the next free slot, and that slot is set to 0 to end the row.
    ''' Sink_stim_lists_OK starts True here, and only BUILD_Sink_Stim_list_2 sets it False.
    ''' </summary>
    Friend Sub BUILD_Sink_Stim_list_1(ByRef spec As SpecRecord)                 '016

        Dim i_snk As Integer
        Dim i_strt As Integer = 1
        Sink_stim_lists_OK = True
        For i_snk = 1 To spec.Snk_count_totl
            ' A 0 in column 1 marks a row empty; all rows are cleared before any row is filled.
            SSL_base_list(i_snk, 1) = 0
        Next
        For i_snk = 1 To spec.Snk_count_totl
            ' Each row is filled from slot 1 on.
            i_strt = 1
            ' Called for every sink in order so the running duplicate count stays in step with the
            ' sink number.
            Calculate_Dup_part_count(i_snk)

            ' The last sink number is the out pin, which takes stimuli rather than pullups or
            ' grounds.
            If i_snk < spec.Snk_count_totl Then
                If Not spec.Filter_netlisted_ckts_SW Then
                    i_strt = Add_Pullups_and_Grounds(spec, i_snk, i_strt)
                End If

            Else
                i_strt = Assign_0_1_or_Xstims_to_OUTpin(spec, i_snk, i_strt)
            End If
            ' Zero terminator. BUILD_Sink_Stim_list_2 looks for this first 0 to know where to
            ' append.
            SSL_base_list(i_snk, i_strt) = 0
        Next i_snk
    End Sub
    ''' <summary>
    ''' Links each input inverter to the source that drives it, in both directions, through
    ''' NOT_Function. It walks Inverter_count_totl parts from partFirst and tracks which input pin
    ''' belongs to each part. An inverter uses one pin; any other part skips as many pins as it has
    ''' inputs. For example, a two-input part followed by an inverter puts the inverter on pin 3.
    ''' The SSL rows must already hold their first source before this runs.
    ''' </summary>
    Friend Sub BUILD_NOT_Function(ByRef spec As SpecRecord)
        'This routine builds a source >> inverter function array to make the SSL's work for the filter portion of
        'netlisted circuits.  The SSL and sort_list must find the associated source for source inverters
        Dim i_src, i_nt, i_source_pin As Integer
        For i_nt = 0 To UBound(NOT_Function)
            NOT_Function(i_nt) = 0
        Next i_nt
        i_source_pin = 1
        For i_src = spec.partFirst To (spec.partFirst + Inverter_count_totl - 1)
            If spec.Source(i_src).Primitive = 3 Then    'Check for input inverter
                ' Slot 1 of the inverter's input row is taken as its driving source; if that slot
                ' is 0, the reverse link below is written to element 0.
                NOT_Function(i_src) = SSL_base_list(i_source_pin, 1)    'Inverter number is i_src; its input is the original
                NOT_Function(SSL_base_list(i_source_pin, 1)) = i_src
                i_source_pin += 1
            Else                                        'Run through the parts besides the inverters
                i_source_pin = i_source_pin + spec.Source(i_src).Input_count    'Add to the input pin count with the number of inputs
            End If
        Next i_src

    End Sub                                                                     '020325
    ''' <summary>
    ''' Netlisted form of the inverter map. The driver of each inverter is read from the last
    ''' netlist section instead of the SSL, and every part in the range advances the pin by exactly
    ''' one. The whole array is cleared first, so links from an earlier call do not survive.
    ''' </summary>
    Private Sub BUILD_Sink_Stim_list_NOT_Fn(ByRef spec As SpecRecord)
        'This routine builds a source >> inverter function array to make the SSL's work for the filter portion of
        'netlisted circuits.  The SSL and sort_list must find the associated source for source inverters
        Dim i_src, i_nt, i_source_pin As Integer
        For i_nt = 0 To UBound(NOT_Fn)
            NOT_Fn(i_nt) = 0
        Next i_nt
        i_source_pin = 1
        For i_src = spec.partFirst To (spec.partFirst + Inverter_count_totl - 1)

            ' Forward link, inverter to driver, and then the reverse link, driver to inverter, so
            ' either side can be found from the other.
            NOT_Fn(i_src) = spec.Netlist_number(i_source_pin, spec.Netlist_Section_count)   'Inverter number is i_src;
            '                                       'its input is the original
            NOT_Fn(spec.Netlist_number(i_source_pin, spec.Netlist_Section_count)) = i_src
            i_source_pin += 1

        Next i_src

    End Sub                                                                     '020325
    ''' <summary>
    ''' Linear search of perm_number_ssl(1 .. src_count_active) for the given source number. It
    ''' returns True on the first match and False when nothing matches, including when
    ''' src_count_active is below 1.
    ''' </summary>
    Private Function inv_in_perm_num_ssl(ByVal j_src_number As Integer) As Boolean

        '041212 Function to determine if a netlisted inverter is included in our permute list.
        'Excluded inverters don't go with any pins.

        Dim i_perm_num As Integer

        For i_perm_num = 1 To src_count_active
            If perm_number_ssl(i_perm_num) = j_src_number Then
                inv_in_perm_num_ssl = True
                Exit Function
            End If
        Next
        inv_in_perm_num_ssl = False

    End Function
    ''' <summary>
    ''' Appends allowed sources to each sink's row after whatever pass 1 left there. Each candidate
    ''' source can end in three ways: Continue For drops it entirely, Src_Out_same drops only its
    ''' direct entry, and Src_not_out drops only its inverted entry. A direct entry writes the
    ''' source number to both the base and sort lists. An inverted entry writes flag 99 to the base
    ''' list and the driving source to the sort list. A row that ends up empty stops the whole build
    ''' before post-processing.
    ''' </summary>
    Friend Sub BUILD_Sink_Stim_list_2(ByRef spec As SpecRecord,
                                           Optional ByVal Build_SSL_Pass As Integer = 0) '011

        'In this routine the Source Stimuli list (otherwise known as the SSL) is
        'filled in with the best sources we can find.

        'NOTE:  THE SSL's ARE NOW BEING CALLED SINK STIMULI LIST'S TOO

        'Example ssl:

        '1 21      2  8 11 4
        '1 21      2  8 11 4
        '1 21      2  8 11 99 4   N2

        Dim i_snk, i_src As Integer
        Dim i_Source_pin As Integer
        Dim Src_Out_same As Boolean = False
        Dim Src_not_out As Boolean = False
        ' Carried across sinks, so it keeps its last value unless a free slot is found below.
        Dim i_strt As Integer = 1

        ' NOT_Fn has to be ready before the loop, because inverted entries in filtered mode read
        ' it.
        If spec.Filter_netlisted_ckts_SW Then
            BUILD_Sink_Stim_list_NOT_Fn(spec)
        End If
        For i_snk = 1 To spec.Snk_count_totl    'loop through the sinks
            Calculate_Dup_part_count(i_snk)     '010104
            '-------------------Find the first free sink_stim_list slot and use that as the start point

            For i_Source_pin = 1 To 14
                ' Only slots 1 to 14 are searched. If none of them is 0, i_strt keeps the value it
                ' had for the previous sink.
                If SSL_base_list(i_snk, i_Source_pin) = 0 Then
                    i_strt = i_Source_pin
                    Exit For
                End If
            Next i_Source_pin

            ' Outside netlisted filtering, source numbers 1 to 3 are never offered to any sink by
            ' this pass.
            Dim i_snk_start As Integer = If(spec.Filter_netlisted_ckts_SW, 1, 4)    '010514

            For i_src = i_snk_start To spec.partLast

                ' Both flags are per source, so they are reset before each candidate is tested.
                Src_Out_same = False
                Src_not_out = False
                Dim input_count As Integer = Input_pin(i_snk).Input_count           '010514

                'Get out of here if we have an And_term variables > than available number of pts
                If Input_pin(i_snk).Primitive = 4 And And_Or_Singleton = True _
                    And input_count >= And_term_variable_count And
                    And_term_variable_count <= 11 And Inverter_count_totl <= 7 Then

                    ' None of this condition depends on i_src. When it holds, every source is
                    ' skipped for this pin, and the row keeps only what pass 1 wrote; if pass 1
                    ' wrote nothing, the row is empty and the build fails.
                    If SYN_Pts_ok_matrix.And_gate_MAX_Singleton_3D(And_term_variable_count,
                                                               input_count, Inverter_count_totl) = 1 And
                        Input_pin(i_snk).Position = 1 And spec.Parts_List_Primitive_count(4, 0) > 1 Then      '020829
                        Continue For
                    End If

                End If

                ' The permute-list filter runs only on pass 2 and never in netlisted mode.
                If Build_SSL_Pass = 2 And Not spec.Filter_netlisted_ckts_SW Then

                    'Make sure the inverters go with only one input pin
                    If Input_pin(i_snk).Primitive = 3 Then

                        ' An inverter pin drops any source outside the permute list completely.
                        If Not inv_in_perm_num_ssl(i_src) Then
                            Continue For
                        End If

                    Else
                        ' Other pins still take such a source directly but not in inverted form.
                        If Not inv_in_perm_num_ssl(i_src) Then
                            Src_not_out = True
                        End If
                    End If
                End If

                If spec.Filter_netlisted_ckts_SW Then
                    If i_snk < spec.Snk_count_totl Then
                        ' In netlisted mode a row can hold only the single source that the netlist
                        ' names for that sink. The out pin's source is read from netlist row 0.
                        If i_src <> spec.Netlist_number(i_snk, spec.Netlist_Section_count) Then Continue For   '011001
                    Else
                        If i_src <> spec.Netlist_number(0, spec.Netlist_Section_count) Then Continue For
                    End If
                End If

                'Get out if this input includes all parts and has stims and we're out of place
                If i_snk = 1 And i_strt > 1 And spec.Parts_List_Primitive_count(spec.Parts_list(1).Primitive,
                        spec.Parts_list(1).Input_count) = spec.Part_count_totl And
                        SSL_base_list(1, 1) <= spec.xstimLast Then
                    ' This applies only to sink 1 with entries already present, when a single part
                    ' type and input count covers every part, and its first stimulus has a
                    ' waveform class above 0.
                    If spec.Xstim_waveform_classif(SSL_base_list(1, 1)) > 0 Then

                        If Input_pin(i_snk).Logic_class = 2 Then Continue For

                        'Get out if we're a DFF with synch reset or clock on and we're out of place

                        If spec.part_count_totl > 1 Then
                            If Input_pin(i_snk).Primitive = 10 Then
                                If spec.FF_sync_SW(2) = True Then Continue For
                            End If
                        End If

                    End If
                End If

                ' For the first pin, an identical part (same primitive and input count) numbered
                ' above this pin's own output gets no direct entry; its inverted entry is still
                ' tested below.
                If Input_pin(i_snk).Primitive = spec.Source(i_src).Primitive And
                        Input_pin(i_snk).Input_count = spec.Source(i_src).Input_count And
                        Input_pin(i_snk).Position = 1 AndAlso
                        i_src > Input_pin(i_snk).Output_number Then
                    Src_Out_same = True
                End If

                ' A pin's own output may feed it only inverted when Pin_name is 1, only directly
                ' when Pin_name is 3, and not at all otherwise.
                If i_src = Input_pin(i_snk).Output_number Then
                    If Input_pin(i_snk).Pin_name = 1 Then   'Out pin can use any src except itself (avoid oscillate)
                        Src_Out_same = True
                    ElseIf Input_pin(i_snk).Pin_name = 3 Then
                        Src_not_out = True
                    Else
                        Continue For
                    End If
                End If

                ' Sinks numbered up to Inverter_count_totl never take an inverter part as a
                ' source.
                If i_snk <= Inverter_count_totl And spec.Source(i_src).Primitive = 3 Then Continue For

                ' Signal_type 1 sources reach only Pin_name 2 pins, and the checks below narrow
                ' what those pins accept.
                If spec.Source(i_src).Signal_type = 1 And
                        Input_pin(i_snk).Pin_name <> 2 Then Continue For        '070519

                'Allow a dff data pin to get driven by an inverter, but not a dff or_out pin                                                                                 '### 001024
                If Input_pin(i_snk).Pin_name = 2 Then
                    ' When FF_sync_SW is set for this pin's input count, only Signal_type 1
                    ' sources may drive it.
                    If spec.FF_sync_SW(Input_pin(i_snk).Input_count) = True And
                        spec.Source(i_src).Signal_type <> 1 _
                        Then Continue For

                    If spec.OUT_Synchronous_SW Then
                        ' With a synchronous out pin and a single DFF of dff_ic_min inputs, the
                        ' source must be Signal_type 1 and must also pass
                        ' Xstim_qualifies_as_dff_Output_clk.
                        If Input_pin(i_snk).Input_count = dff_ic_min AndAlso
                        spec.dff_count(dff_ic_min) = 1 Then
                            If spec.Source(i_src).Signal_type <> 1 _
                            OrElse Not spec.Xstim_qualifies_as_dff_Output_clk(i_src) Then
                                Continue For
                            End If
                        End If
                    End If

                    ' Signal_type 2 sources are never offered to Pin_name 2 pins.
                    If spec.Source(i_src).Signal_type = 2 Then Continue For '080803     '020427
                End If

                'if the OUT pin is synchronous must only attach to the alloted dff
                If spec.OUT_Synchronous_SW Then     '020317
                    ' Pins above position 2 of that single DFF get nothing from this pass.
                    If spec.dff_count(dff_ic_min) = 1 AndAlso         'Only 1 DFF
                        Input_pin(i_snk).Logic_class = 10 AndAlso
                        Input_pin(i_snk).Input_count = dff_ic_min AndAlso
                        Input_pin(i_snk).Position > 2 Then Continue For
                End If

                If i_snk <> spec.Snk_count_totl Then
                    If spec.OUT_Dedicated_SW Then
                        If spec.OUT_Synchronous_SW Then '020317
                            ' Every sink except the out pin is kept off
                            ' Last_Out_Sync_dff_Output_number in this dedicated, synchronous,
                            ' single-DFF case.
                            If spec.dff_count(dff_ic_min) = 1 AndAlso      'Only 1 DFF
                                i_src = Last_Out_Sync_dff_Output_number Then Continue For
                        End If
                    End If
                End If
                'Make multiple parts of the dff powerup as 0 not directly specified  '### 030528
                If i_snk = spec.Snk_count_totl Then
                    If spec.Source(i_src).Primitive = 10 Then
                        If spec.FF_sync_SW(2) = True Or
                            spec.OUT_Synchronous_SW Then
                            ' A DFF feeds the out pin here only when
                            ' Xstims_clk_OK_as_OUT_pin_dff_clk allows it.
                            If Xstims_clk_OK_as_OUT_pin_dff_clk = False Then
                                Continue For    '020516
                            End If
                        End If
                    End If
                    'Limit the sync dff output from going to multiple parts of the ckt
                    If spec.OUT_Synchronous_SW Then
                        ' With a synchronous out pin, the out pin accepts only DFF sources that
                        ' have dff_ic_min inputs.
                        If spec.Source(i_src).Logic_class = 10 And         'DFF
                            spec.Source(i_src).Input_count = dff_ic_min Then
                            'Do nothing, OK also
                        Else
                            Continue For    'Primitives are not the dff
                        End If
                    End If
                End If
                'Limit the dff output as a data input to a few signals; else not found 010731
                If And_Or_ALL_ckt Then      '011226
                    ' In all-And/Or circuits, an inverter pin never takes an And or Or part as its
                    ' source.
                    If Input_pin(i_snk).Primitive = 3 Then                      'Inverters
                        If spec.Source(i_src).Primitive = 4 Or                  'And_term
                            spec.Source(i_src).Primitive = 5 Then               'Or_term
                            Continue For
                        End If

                    ElseIf Input_pin(i_snk).Primitive = 4 Then                  'And_term
                        ' And binds before Or, and Or before OrElse, so the final term stands
                        ' alone and drops every source. For example, an And pin with 5 inputs at
                        ' position 1, with And_Inputs_needed_Max of 3, gives 5 - 1 = 4 >= 3, so
                        ' nothing is added.
                        If spec.Source(i_src).Primitive = 4 AndAlso
                            (Input_pin(i_snk).Input_count >= And_Inputs_needed_Max Or '010815
                             spec.Source(i_src).Input_count >= And_Inputs_needed_Max OrElse
                            i_src > Input_pin(i_snk).Output_number) _
                          OrElse
                            Input_pin(i_snk).Input_count - Input_pin(i_snk).Position >= And_Inputs_needed_Max Then      'Otherwise ckt runs
                            Continue For
                        End If
                        ' An Or part never feeds an And pin in these circuits.
                        If spec.Source(i_src).Primitive = 5 Then     'Or_term            '011013
                            Continue For
                        End If

                    ElseIf Input_pin(i_snk).Primitive = 5 Then                  'Or_term Don't let Or to be driven by Or above it in the ckt
                        ' This is the same grouping as the And case, using Or_inputs_needed_Max.
                        If spec.Source(i_src).Primitive = 5 AndAlso
                            (Input_pin(i_snk).Input_count >= Or_inputs_needed_Max Or
                             spec.Source(i_src).Input_count >= Or_inputs_needed_Max OrElse
                            i_src > Input_pin(i_snk).Output_number) _
                          OrElse
                            Input_pin(i_snk).Input_count - Input_pin(i_snk).Position >= Or_inputs_needed_Max Then      'Otherwise ckt runs          '011022
                            Continue For
                        End If
                    End If

                End If
                'on the single or the out pin (only)
                If And_Or_Single_OUT_pin_FF_ckt Then        '080602
                    ' And binds before Or, so this means an Or pin, or an And pin when the circuit
                    ' has no Or parts, fed by a DFF. That DFF may only be added in inverted form.
                    If (Input_pin(i_snk).Primitive = 5 Or Input_pin(i_snk).Primitive = 4 And
                            spec.Parts_List_Primitive_count(5, 0) = 0) And
                                spec.Source(i_src).Logic_class = 10 Then            'DFF
                        Src_Out_same = True
                    End If
                End If
                'Limit the selected inputs to inputs lower and lower in the ckt
                If Input_pin(i_snk).Logic_class = 2 Then                '011015 ### 020603
                    ' And binds before Or, so any one of these four grouped conditions turns on
                    ' the ordering rule below.
                    If Input_pin(i_snk).Position > 1 And Input_pin(i_snk).Permute_mode = 2 Or
                        Input_pin(i_snk).Input_count = 1 And Input_pin(i_snk).Permute_mode = 2 Or
                        Input_pin(i_snk).Duplicate_part > 0 And Combinational_ckt_must_have_unique_netlist_numbers Or
                        Input_pin(i_snk).Duplicate_part > 0 And And_Or_Singleton And
                        (Input_pin(i_snk).Primitive = 5 Or
                            Input_pin(i_snk).Primitive = 4 And spec.Parts_List_Primitive_count(5, 0) = 0) Then
                        ' Compares against the first sort entry of the previous sink's row.
                        ' Sources 1 and 2 may equal it, and higher sources must exceed it. For
                        ' example, if the previous row starts with 7, source 7 is dropped and
                        ' source 8 is kept.
                        If i_src <= 2 Then
                            If i_src < SSL_sort_list(i_snk - 1, 1) Then
                                Continue For
                            End If
                        Else
                            If i_src <= SSL_sort_list(i_snk - 1, 1) Then
                                Continue For
                            End If
                        End If
                    End If
                End If

                If Not Src_Out_same Then
                    If Not (spec.Source(i_src).Primitive = 3) Then
                        ' The out pin never takes a source numbered up to xstimLast as a direct
                        ' entry.
                        If Not (i_snk = spec.Snk_count_totl And i_src <= spec.xstimLast) Then           '091019
                            SSL_base_list(i_snk, i_strt) = i_src
                            SSL_sort_list(i_snk, i_strt) = i_src
                            If spec.Source(i_src).Primitive = Input_pin(i_snk).Primitive And
                                        spec.Source(i_src).Input_count = Input_pin(i_snk).Input_count Then
                                ' Direct entries get an even code: 200 + 2*(source-1) for a part
                                ' of the same type and input count, else 100 + 2*(source-1).
                                ' Source 5 gives 208 or 108.
                                SSL_dupt_list(i_snk, i_strt) = 200 + ((i_src - 1) * 2)          '010524
                            Else
                                SSL_dupt_list(i_snk, i_strt) = 100 + ((i_src - 1) * 2)                              '010316     '010328
                            End If
                            i_strt += 1
                        End If
                    End If
                End If

                '-------------------------Routine to handle inverters in the hookup.  We have to have an inverter on
                'for each Output being driven as a source.  They don't go with clocks, Xstims or pins
                'with more than 1 possible source or destination
                If Src_not_out Then GoTo L3
                ' This chain of GoTo L3 lines skips only the inverted entry; any direct entry
                ' written above stays.
                If Inverter_count_totl = 0 Then GoTo L3
                If Input_pin(i_snk).Primitive = 3 Then GoTo L3
                If spec.Source(i_src).Signal_type = 1 Then GoTo L3
                ' In filtered mode only inverter parts yield an inverted entry, and outside it
                ' inverter parts never do.
                If spec.Filter_netlisted_ckts_SW And Not (spec.Source(i_src).Primitive = 3) Then GoTo L3    'Don't  add an inverter another time in filter_ckts
                If Not spec.Filter_netlisted_ckts_SW And spec.Source(i_src).Primitive = 3 Then GoTo L3      '011002
                If And_Or_ALL_ckt Then      '011226
                    If spec.Source(i_src).Primitive = 4 Or spec.Source(i_src).Primitive = 5 Then GoTo L3
                End If
                If i_snk = spec.Snk_count_totl Then
                    ' The out pin takes no inverted stimulus when there is more than one part, and
                    ' none at all when it is synchronous.
                    If spec.Part_count_totl > 1 And i_src <= spec.xstimLast Then GoTo L3    '091019
                End If

                If i_snk = spec.Snk_count_totl And spec.OUT_Synchronous_SW Then GoTo L3             '020418

                ' Base list 99 flags an inverted entry. In filtered mode the sort list gets the
                ' inverter's driver from NOT_Fn; otherwise it gets the source itself.
                If spec.Filter_netlisted_ckts_SW And spec.Source(i_src).Primitive = 3 Then      'NOT_Fn(INV) = SRC
                    SSL_base_list(i_snk, i_strt) = 99                                               'Mark inv SRC with flag
                    SSL_sort_list(i_snk, i_strt) = NOT_Fn(i_src)
                Else                                                                                '011002
                    SSL_base_list(i_snk, i_strt) = 99                                               'Mark inv SRC with flag
                    SSL_sort_list(i_snk, i_strt) = i_src
                End If

                If spec.Filter_netlisted_ckts_SW Then               '010315
                    ' Inverted codes are the odd neighbour of the direct code, so source 5
                    ' inverted gives 109.
                    SSL_dupt_list(i_snk, i_strt) = 100 + ((NOT_Fn(i_src) - 1) * 2) + 1  '010328 '010314
                Else                                                                    '011002
                    SSL_dupt_list(i_snk, i_strt) = 100 + ((i_src - 1) * 2) + 1          '010328 '010314
                End If
                i_strt += 1

' L3 is the shared skip target, which moves straight on to the next source.
L3:         Next i_src
            'Get out of here if SSL empty
            If i_strt = 1 Then
                ' Returning here leaves later sinks unbuilt and skips Post_Process_SSL.
                Sink_stim_lists_OK = False
                Exit Sub
            End If
            ' Zero terminator after the last entry written for this sink.
            SSL_base_list(i_snk, i_strt) = 0
        Next i_snk

        '---------Call new routine to post-process the SSL's

        Post_Process_SSL(spec)

    End Sub

End Module

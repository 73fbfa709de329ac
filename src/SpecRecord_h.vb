Option Strict On
Option Explicit On

Imports System
Imports SSolver.SYN_GlitchRecord_h
Imports SSolver.SYN_PartRecord_h
Imports SSolver.SYN_SrcRecord_h
Imports SSolver.SYN_Globals_h

''' <summary>
''' Holds all the working state for one pass over a circuit specification: the text-scan cursor and
''' its counters, the option flags, and the part, netlist and signal tables. The calls are meant to
''' run in order: ReDim_Arrays sizes the tables for an application, then Initialize clears them,
''' sets per-application defaults and finally resets the cursor through Initialize_txt_scan.
''' Save_SpecRecord and Restore_SpecRecord move only the cursor fields through a Spec_SaveRestore,
''' so a caller can scan ahead and return. Copy_Spec_params copies the cursor, counters, option
''' flags and error state between two records without touching any array.
''' </summary>
Module SpecRecord_h
    ''' <summary>
    ''' SpecRecord is a value type. Assigning it or passing it ByVal copies its scalar fields, but
    ''' the array fields still point at the same arrays, so two copies share every table.
    ''' </summary>
    Structure SpecRecord
        ''' <summary>
        ''' Set by Initialize_txt_scan. Copy_Spec_params copies it, but Save_SpecRecord does not.
        ''' </summary>
        Dim app As apptool
        ''' <summary>
        ''' The fields from inx through paren_count, apart from in_str, form the cursor that
        ''' Spec_SaveRestore mirrors. in_str is never reset, saved or copied here, so a restored
        ''' cursor indexes whatever string the record holds at that time.
        ''' </summary>
        Dim inx As Int32
        Dim in_str As String
        Dim next_char As String
        Dim next_word As String
        Dim curr_col As Int32
        Dim prev_col As Int32
        Dim curr_line As Int32
        Dim starting_line As Int32
        ''' <summary>
        ''' Only Initialize zeroes this, not Initialize_txt_scan, so it survives a rescan started
        ''' through Initialize_txt_scan alone.
        ''' </summary>
        Dim line_number_offset As Int32
        Dim end_of_line As Boolean
        Dim new_line_is_next As Boolean
        Dim end_of_string As Boolean
        Dim paren_count As Int32

        ''' <summary>
        ''' Initialize_txt_scan zeroes these gate-input and line counters and Copy_Spec_params
        ''' copies them, but they are not saved with the cursor.
        ''' </summary>
        Dim inv_input_count As Int32
        Dim and_input_count As Int32
        Dim or_input_count As Int32
        Dim line_count_1 As Int32
        Dim line_count_2 As Int32
        ''' <summary>
        ''' Initialize neither sets nor clears the flags from here through OPERATOR_FORMAT. Only
        ''' Copy_Spec_params moves them, so they keep whatever value a caller last assigned.
        ''' </summary>
        Dim COMMENT_LINES As Boolean
        Dim EQUATION_or_TT As Boolean
        Dim TRUTH_TABLE_full As Boolean
        Dim MINIMIZE As Boolean
        Dim INVERT_MINIMIZE As Boolean
        Dim ALIGN As Boolean
        Dim TRUTH_TABLE_PLA As Boolean
        Dim SYN_SPEC As Boolean
        Dim SORT_NAMES As Boolean
        Dim OPERATOR_FORMAT As Int32

        Dim View_Input_Signals As Boolean   'LDD item
        Dim HW_Mode As Boolean   'LDD item
        Dim Boolean_Equation As Boolean 'LDD item
        Dim Boolean_FormatC As Boolean      'LDD item
        Dim Netlist As Boolean              'LDD item
        Dim Logic_Circuit As Boolean        'LDD item
        Dim Circuit_Zoom_Count As Int32     'LDD item
        Dim Expand_Hex As Boolean           'LDD item
        Dim Timing_Format As Int32          'LDD item

        Dim And_Or_SW As Boolean
        Dim Boolean_Eqn_print_SW As Boolean
        Dim Circuit_combo_print_SW As Boolean
        Dim Circuit_Oscillates As Boolean
        Dim Circuit_Plotted As Boolean
        Dim Circuit_print_SW As Boolean
        Dim Circuit_works As Boolean
        Dim Combinational_Circuit As Boolean
        Dim Combinational_Sequential As String
        Dim Ctl_record_print_SW As Boolean
        Dim Current_Result As Logic_result
        Dim Delta_sim_trace_SW As Boolean

        ''' <summary>
        ''' The arrays below stay Nothing until ReDim_Arrays runs, and their bounds depend on the
        ''' application passed to it.
        ''' </summary>
        Dim Dff_First_Parts_list_index() As Int32   'LDD item
        Dim dff_available As Boolean
        Dim dff_count() As Int32
        Dim FF_Initialize_SW As Boolean
        Dim FF_sync_SW() As Boolean
        Dim Filter_netlisted_ckts_SW As Boolean
        Dim Filter_Skip_SW() As Boolean
        Dim Gate_Latches_allowed_SW As Boolean
        Dim Glitches_allowed_SW As Boolean
        Dim Initial_part_name_count_totl As Int32
        Dim Initial_part_name_count_totl_Array() As Int32
        Dim Input_or_CompareWd_has_name_group As Boolean
        Dim IN_OUT_SIGNALS_SECTION_found As Boolean
        Dim IN_SIGNAL_clk_type_count As Int32
        Dim MSI_count As Int32
        Dim Netlist_dupt_print_SW As Boolean
        Dim NETLIST_initial() As String
        Dim Netlist_number(,) As Int32
        Dim Netlist_number_inx As Int32
        Dim Netlist_number_inx_Array() As Int32
        Dim Netlist_print_SW As Boolean
        Dim Netlist_Section_count As Int32
        Dim NETLIST_SECTION_found As Boolean
        Dim NETLIST_Section_SIM As Boolean
        Dim NETLIST_Section_SIM_or_SYN_rerun As Boolean
        Dim NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist As Boolean
        Dim netlist_string As String
        Dim OPTIONS_SECTION_found As Boolean
        Dim Option_ON() As Boolean
        Dim Output_Compare_name_last As String
        Dim Output_Compare_name_last_header As String
        Dim Output_Compare_name_count As Int32
        Dim Output_conn_name As String
        Dim Output_conn_input_count As Int32
        Dim Output_conn_input_numbers() As Int32
        Dim OUT_Dedicated_SW As Boolean
        Dim OUT_Glitch_allowed_SW As Boolean
        Dim OUT_sig As Int32
        Dim OUT_Synchronous_SW As Boolean
        Dim Out_vector_length As Int32
        Dim Out_vector_wkg_Sim() As Int32
        Dim partFirst As Int32
        Dim partLast As Int32
        ''' <summary>
        ''' Initialize does not clear Parts_list. It keeps what ReDim_Arrays left, which is default
        ''' PartRecord values right after a ReDim.
        ''' </summary>
        Dim Parts_list() As PartRecord
        Dim Parts_list_Initial() As PartRecord
        Dim Parts_list_Initial_Primitive_flag(,) As Int32
        Dim Parts_list_initial_String As String
        ''' <summary>
        ''' Allocated only for SYN. For LDD and SIM it stays Nothing.
        ''' </summary>
        Dim Parts_list_Initial_SYN_Header() As PartRecord
        Dim Parts_List_Primitive_count(,) As Int32
        Dim Parts_List_print_SW As Boolean
        Dim Parts_Section_count As Int32
        Dim PARTS_SECTION_found As Boolean
        Dim Part_buffer_Array(,) As PartRecord
        Dim Part_count_totl As Int32
        Dim Part_depth_Max As Int32
        Dim Part_range_HI As Int32
        Dim Part_range_LO As Int32
        Dim Perm_number() As Int32
        ''' <summary>
        ''' Allocated only for SYN, and Initialize clears it only for SYN.
        ''' </summary>
        Dim Perm_number_dupt() As Int32     'LDD item
        Dim Print_Boolean_Logic_or_Timing_selected As Boolean
        Dim Print_Waveform_src_num() As Int32
        Dim Sequential_Circuit As Boolean
        Dim Simulation_circuit_Glitch_error As String
        Dim Simulation_compare_error As String
        Dim Simulation_output_Glitch_error As String
        Dim Simulation_R_F_error As String
        Dim Sink_stim_detailed_SW As Boolean
        Dim Sink_stim_SW As Boolean
        Dim Snk_count_totl As Int32
        Dim Solution_ALL_SW As Boolean
        Dim Solution_EQUIV_SW As Boolean
        Dim Solution_FIRST_SW As Boolean
        Dim Solution_SIMPLE_SW As Boolean
        ''' <summary>
        ''' Initialize does not reset Source, Src_glit, the three Source_vector arrays or
        ''' Out_vector_wkg_Sim.
        ''' </summary>
        Dim Source() As SrcRecord
        Dim Source_vector_current() As Int32
        Dim Source_vector_next() As Int32
        Dim Source_vector_previous() As Int32
        Dim Spec_Preview_scan As Boolean
        Dim Src_glit(,) As Glitch_or_Osc_info_record
        Dim SW_Dev_command_line_option As Boolean
        Dim Test_SW As Boolean
        Dim Tic_first_col As Int32
        Dim signal_first_line As Int32
        Dim signal_last_line As Int32
        Dim Tic_furthest As Int32
        Dim Tic_in_process As Int32
        Dim TRACE_SW As Boolean
        Dim Upstream_list_print_Asyn_SW As Boolean
        Dim Upstream_list_print_Dffc_SW As Boolean
        Dim Upstream_list_print_Part_SW As Boolean
        Dim Upstream_list_print_SW As Boolean
        Dim View_IN_OUT_Quit As Boolean
        Dim Waveform_CmdLine_SW As Boolean  'LDD item
        Dim Waveform_print_mode As Int32    'LDD item
        Dim xstimLast As Int32
        Dim Xstims_needed_min_print_SW As Boolean
        Dim Xstim_count As Int32
        Dim Xstim_count_wo_clks As Int32
        Dim Xstim_qualifies_as_dff_Output_clk() As Boolean
        Dim Xstim_waveform_classif() As Int32
        Dim Z_Skip_Parts_mode_type_0_1_SW As Boolean

        ''' <summary>
        ''' Every Initialize call resets these two fields, whatever the application, including the
        ''' default NA.
        ''' </summary>
        Dim ERROR_COUNT As Int32
        Dim Fall_thru_and_Terminate As Boolean

        ''' <summary>
        ''' Allocates every table afresh. ReDim without Preserve discards earlier contents, so
        ''' calling this mid-run wipes the tables. A value other than LDD, SIM or SYN leaves all
        ''' arrays unallocated, and Initialize then works only with such a value too, because its
        ''' common block takes UBound of these arrays.
        ''' </summary>
        Friend Sub ReDim_Arrays(ByVal spec_app As apptool)

            ' LDD and SIM share one set of large bounds. Paired bounds agree: Parts_list,
            ' Parts_list_Initial and the second dimension of Part_buffer_Array are all 1002;
            ' Source and the first dimension of Src_glit are both 1105; and Print_Waveform_src_num
            ' at 2210 is twice Source's bound.
            If spec_app = apptool.LDD Or spec_app = apptool.SIM Then
                ReDim Dff_First_Parts_list_index(1000)
                ReDim dff_count(4)
                ReDim FF_sync_SW(4)
                ReDim Filter_Skip_SW(9)
                ReDim Initial_part_name_count_totl_Array(1)
                ReDim NETLIST_initial(1)
                ReDim Netlist_number(50002, 1)
                ReDim Netlist_number_inx_Array(1)
                ' Sized from the option-name table so each name gets one flag. Initialize later
                ' sets Option_ON(11), so that table needs an upper bound of at least 11.
                ReDim Option_ON(UBound(SYN_Doc_mn.Option_Name))
                ReDim Output_conn_input_numbers(49)
                ' The upper bound is 1025 in both branches, matching the second dimension of
                ' Src_glit and the Vector that SrcRecord.Initialize allocates.
                ReDim Out_vector_wkg_Sim(1025)
                ReDim Parts_list(1002)
                ReDim Parts_list_Initial(1002)
                ReDim Parts_list_Initial_Primitive_flag(98, 51)
                ReDim Parts_List_Primitive_count(98, 51)
                ReDim Part_buffer_Array(2, 1002)
                ' One slot beyond the first dimension of Netlist_number (50003 against 50002). The
                ' SYN branch keeps the same one-slot gap with 313 against 312.
                ReDim Perm_number(50003)
                ReDim Print_Waveform_src_num(2210)
                ReDim Source(1105)
                ReDim Source_vector_current(1054)
                ReDim Source_vector_next(1054)
                ReDim Source_vector_previous(1054)
                ReDim Src_glit(1105, 1025)
                ReDim Xstim_qualifies_as_dff_Output_clk(54)
                ReDim Xstim_waveform_classif(54)
            ElseIf spec_app = apptool.SYN Then
                ReDim Dff_First_Parts_list_index(31)
                ReDim dff_count(4)
                ReDim FF_sync_SW(4)
                ReDim Filter_Skip_SW(9)
                ReDim Initial_part_name_count_totl_Array(10)
                ReDim NETLIST_initial(10)
                ReDim Netlist_number(312, 10)
                ReDim Netlist_number_inx_Array(10)
                ReDim Option_ON(UBound(SYN_Doc_mn.Option_Name))
                ReDim Output_conn_input_numbers(0)
                ReDim Out_vector_wkg_Sim(1025)
                ReDim Parts_list(33)
                ReDim Parts_list_Initial(33)
                ReDim Parts_list_Initial_Primitive_flag(98, 11)
                ' Allocated in this branch only, together with Perm_number_dupt below.
                ReDim Parts_list_Initial_SYN_Header(33)
                ReDim Parts_List_Primitive_count(98, 11)
                ReDim Part_buffer_Array(11, 33)
                ReDim Perm_number(313)
                ReDim Perm_number_dupt(313)
                ReDim Print_Waveform_src_num(94)
                ReDim Source(47)
                ReDim Source_vector_current(45)
                ReDim Source_vector_next(45)
                ReDim Source_vector_previous(45)
                ReDim Src_glit(47, 1025)
                ReDim Xstim_qualifies_as_dff_Output_clk(14)
                ReDim Xstim_waveform_classif(14)
            End If
        End Sub
        ''' <summary>
        ''' Call after ReDim_Arrays with the same application. The LDD-only defaults are written
        ''' first, then the common block, which can override them. For example, LDD sets
        ''' NETLIST_Section_SIM to True and the common block clears it only for SIM and SYN, so LDD
        ''' keeps True. With the default NA, only the error state and the scan cursor are reset.
        ''' </summary>
        Friend Sub Initialize(Optional ByVal spec_app As apptool = apptool.NA)
            '------ these are specific to an application
            If spec_app = apptool.LDD Then
                ' Only LDD gets these values. SIM and SYN leave Timing_Format, Current_Result,
                ' Spec_Preview_scan and the two rerun flags unchanged.
                Timing_Format = 0
                Current_Result = Logic_result.result_tbd
                NETLIST_Section_SIM_or_SYN_rerun = True
                NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = True
                NETLIST_Section_SIM = True
                Spec_Preview_scan = False
                Waveform_print_mode = 0 '--- same as lvl 0 which is no output
            End If

            '----- these are common to LDD, SIM and SYN apps
            If spec_app = apptool.LDD Or spec_app = apptool.SIM Or spec_app = apptool.SYN Then
                And_Or_SW = False
                Boolean_Eqn_print_SW = False
                Circuit_combo_print_SW = False
                Circuit_Oscillates = False
                Circuit_Plotted = False
                Circuit_print_SW = False
                Circuit_works = False
                Combinational_Circuit = True
                Combinational_Sequential = ""
                Ctl_record_print_SW = False
                Delta_sim_trace_SW = False
                Dim d1 As Int32
                Dim d2 As Int32

                dff_available = False
                ' Each loop runs to UBound, so it adapts to whichever branch of ReDim_Arrays sized
                ' the array.
                For d1 = 0 To UBound(dff_count)
                    dff_count(d1) = 0
                Next
                FF_Initialize_SW = False
                Filter_netlisted_ckts_SW = False
                For d1 = 0 To UBound(FF_sync_SW)
                    FF_sync_SW(d1) = False
                Next
                For d1 = 0 To UBound(Filter_Skip_SW)
                    Filter_Skip_SW(d1) = False
                Next
                Gate_Latches_allowed_SW = False
                Glitches_allowed_SW = True
                Initial_part_name_count_totl = 0
                For d1 = 0 To UBound(Initial_part_name_count_totl_Array)
                    Initial_part_name_count_totl_Array(d1) = 0
                Next
                IN_OUT_SIGNALS_SECTION_found = False
                IN_SIGNAL_clk_type_count = 0
                MSI_count = 0
                Netlist_dupt_print_SW = False
                For d1 = 0 To UBound(NETLIST_initial)
                    NETLIST_initial(d1) = ""
                Next
                For d1 = 0 To UBound(Netlist_number)
                    For d2 = 0 To UBound(Netlist_number, 2)
                        Netlist_number(d1, d2) = 0
                    Next
                Next
                Netlist_number_inx = 0
                For d1 = 0 To UBound(Netlist_number_inx_Array)
                    Netlist_number_inx_Array(d1) = 0
                Next
                Netlist_print_SW = False
                Netlist_Section_count = 0
                NETLIST_SECTION_found = False
                ' Left alone for LDD, which keeps the True set in the LDD block above.
                If spec_app = apptool.SIM Or spec_app = apptool.SYN Then
                    NETLIST_Section_SIM = False
                End If
                OPTIONS_SECTION_found = False
                For d1 = 0 To UBound(Option_ON)
                    Option_ON(d1) = False
                Next
                ' All option flags start False, then this one is turned on as the default.
                ' Changing the index changes which option is on by default.
                Option_ON(11) = True        '==== PLA TT is the default
                Output_Compare_name_count = 0
                Output_conn_name = "output"
                ' Only SYN is given 1; for LDD and SIM the count keeps its previous value.
                If spec_app = apptool.SYN Then
                    Output_conn_input_count = 1
                End If
                For d1 = 0 To UBound(Output_conn_input_numbers)
                    Output_conn_input_numbers(d1) = 0
                Next
                OUT_Dedicated_SW = False
                OUT_Glitch_allowed_SW = True  '<true = default >
                OUT_Synchronous_SW = False
                Out_vector_length = 0
                partFirst = 0
                partLast = 0
                For d1 = 0 To UBound(Parts_list_Initial)
                    ' Every initial part slot receives a copy of element 0 of the shared part-info
                    ' table.
                    Parts_list_Initial(d1) = SubMain.Part_Info_Array(0)
                Next
                For d1 = 0 To UBound(Parts_list_Initial_Primitive_flag)
                    For d2 = 0 To UBound(Parts_list_Initial_Primitive_flag, 2)
                        Parts_list_Initial_Primitive_flag(d1, d2) = 0
                    Next
                Next
                Parts_list_initial_String = "Part types:"
                For d1 = 0 To UBound(Parts_List_Primitive_count)
                    For d2 = 0 To UBound(Parts_List_Primitive_count, 2)
                        Parts_List_Primitive_count(d1, d2) = 0
                    Next
                Next
                Parts_List_print_SW = False
                Parts_Section_count = 0
                PARTS_SECTION_found = False
                Part_count_totl = 0
                Part_depth_Max = 0
                Part_range_HI = 0
                Part_range_LO = 0
                For d1 = 0 To UBound(Perm_number)
                    Perm_number(d1) = 0
                Next
                ' Perm_number_dupt exists only for SYN. The loop uses Perm_number's bound, which
                ' is valid because both arrays are sized 313 in that branch.
                If spec_app = apptool.SYN Then
                    For d1 = 0 To UBound(Perm_number)
                        Perm_number_dupt(d1) = 0
                    Next
                End If
                Sequential_Circuit = False
                Sink_stim_detailed_SW = False
                Sink_stim_SW = False
                Snk_count_totl = 0
                Solution_ALL_SW = False
                Solution_EQUIV_SW = False
                Solution_FIRST_SW = False
                Solution_SIMPLE_SW = False
                SW_Dev_command_line_option = False
                Test_SW = False
                Tic_first_col = 0
                signal_first_line = 0
                signal_last_line = 0
                Tic_furthest = 0
                Tic_in_process = 0
                TRACE_SW = False
                Upstream_list_print_Asyn_SW = False
                Upstream_list_print_Dffc_SW = False
                Upstream_list_print_Part_SW = False
                Upstream_list_print_SW = False
                View_IN_OUT_Quit = False
                Waveform_CmdLine_SW = False
                ' LDD keeps the 0 it was given earlier, while SIM and SYN use 3.
                If spec_app = apptool.SIM Or spec_app = apptool.SYN Then
                    Waveform_print_mode = 3  '--for normal mode
                End If
                ' Starts at 3, while Xstim_count starts at 0.
                xstimLast = 3
                Xstims_needed_min_print_SW = False
                Xstim_count = 0
                Xstim_count_wo_clks = 0
                For d1 = 0 To UBound(Xstim_qualifies_as_dff_Output_clk)
                    ' Every entry defaults to True, unlike the other flag arrays here, which start
                    ' False.
                    Xstim_qualifies_as_dff_Output_clk(d1) = True
                Next
                For d1 = 0 To UBound(Xstim_waveform_classif)
                    Xstim_waveform_classif(d1) = 0
                Next
                Z_Skip_Parts_mode_type_0_1_SW = False
            End If
            '-----end of parameters common to LDD, SIM and SYN ----end of initial Spec-----------

            ERROR_COUNT = 0
            Fall_thru_and_Terminate = False

            ' Resets the cursor and stores spec_app in app. line_number_offset is zeroed here
            ' rather than in Initialize_txt_scan, so a cursor-only reset keeps the offset.
            Initialize_txt_scan(spec_app)
            line_number_offset = 0
        End Sub
        ''' <summary>
        ''' Also zeroes the gate-input and line counters. The Spec_SaveRestore snapshot does not
        ''' cover these counters, so a restore does not bring them back.
        ''' </summary>
        Friend Sub Initialize_txt_scan(ByVal spec_app As apptool)
            app = spec_app
            inx = 0
            next_char = ""
            next_word = ""
            ' Columns and lines count from 1, while inx starts at 0.
            curr_col = 1
            prev_col = 1
            curr_line = 1
            starting_line = 1
            end_of_line = False
            new_line_is_next = False
            end_of_string = False
            paren_count = 0
            inv_input_count = 0
            and_input_count = 0
            or_input_count = 0
            line_count_1 = 0
            line_count_2 = 0
        End Sub
    End Structure
    ''' <summary>
    ''' A snapshot of the cursor only, with no app, in_str, counters or tables. Restoring it rewinds
    ''' the scan position and end-of-line state without undoing anything the scan has added to the
    ''' tables.
    ''' </summary>
    Structure Spec_SaveRestore
        Dim inx As Int32
        Dim next_char As String
        Dim next_word As String
        Dim curr_col As Int32
        Dim prev_col As Int32
        Dim curr_line As Int32
        Dim starting_line As Int32
        Dim line_number_offset As Int32
        Dim end_of_line As Boolean
        Dim new_line_is_next As Boolean
        Dim end_of_string As Boolean
        Dim paren_count As Int32
    End Structure
    ''' <summary>
    ''' Copies the twelve cursor fields into the snapshot. Restore_SpecRecord writes the same twelve
    ''' fields back.
    ''' </summary>
    Friend Sub Save_SpecRecord(ByRef src As SpecRecord, ByRef snk As Spec_SaveRestore)
        snk.inx = src.inx
        snk.next_char = src.next_char
        snk.next_word = src.next_word
        snk.curr_col = src.curr_col
        snk.prev_col = src.prev_col
        snk.curr_line = src.curr_line
        snk.starting_line = src.starting_line
        snk.line_number_offset = src.line_number_offset
        snk.end_of_line = src.end_of_line
        snk.new_line_is_next = src.new_line_is_next
        snk.end_of_string = src.end_of_string
        snk.paren_count = src.paren_count
    End Sub
    ''' <summary>
    ''' Overwrites only the cursor fields of snk. Every other field, including ERROR_COUNT and the
    ''' gate-input counters, keeps its current value.
    ''' </summary>
    Friend Sub Restore_SpecRecord(ByRef src As Spec_SaveRestore, ByRef snk As SpecRecord)
        snk.inx = src.inx
        snk.next_char = src.next_char
        snk.next_word = src.next_word
        snk.curr_col = src.curr_col
        snk.prev_col = src.prev_col
        snk.curr_line = src.curr_line
        snk.starting_line = src.starting_line
        snk.line_number_offset = src.line_number_offset
        snk.end_of_line = src.end_of_line
        snk.new_line_is_next = src.new_line_is_next
        snk.end_of_string = src.end_of_string
        snk.paren_count = src.paren_count
    End Sub
    ''' <summary>
    ''' Copies the cursor, app, gate-input and line counters, option flags and error state field by
    ''' field. It copies neither in_str nor any array or section flag, so snk keeps its own tables
    ''' and input string.
    ''' </summary>
    Friend Sub Copy_Spec_params(ByRef src As SpecRecord, ByRef snk As SpecRecord)
        snk.app = src.app
        snk.inx = src.inx
        snk.next_char = src.next_char
        snk.next_word = src.next_word
        snk.curr_col = src.curr_col
        snk.prev_col = src.prev_col
        snk.curr_line = src.curr_line
        snk.starting_line = src.starting_line
        snk.line_number_offset = src.line_number_offset
        snk.end_of_line = src.end_of_line
        snk.new_line_is_next = src.new_line_is_next
        snk.end_of_string = src.end_of_string
        snk.paren_count = src.paren_count
        snk.inv_input_count = src.inv_input_count
        snk.and_input_count = src.and_input_count
        snk.or_input_count = src.or_input_count
        snk.line_count_1 = src.line_count_1
        snk.line_count_2 = src.line_count_2
        snk.COMMENT_LINES = src.COMMENT_LINES
        snk.EQUATION_or_TT = src.EQUATION_or_TT
        snk.TRUTH_TABLE_full = src.TRUTH_TABLE_full
        snk.MINIMIZE = src.MINIMIZE
        snk.INVERT_MINIMIZE = src.INVERT_MINIMIZE
        snk.ALIGN = src.ALIGN
        snk.TRUTH_TABLE_PLA = src.TRUTH_TABLE_PLA
        snk.SYN_SPEC = src.SYN_SPEC
        snk.SORT_NAMES = src.SORT_NAMES
        snk.OPERATOR_FORMAT = src.OPERATOR_FORMAT
        snk.ERROR_COUNT = src.ERROR_COUNT
        snk.Fall_thru_and_Terminate = src.Fall_thru_and_Terminate
    End Sub
End Module

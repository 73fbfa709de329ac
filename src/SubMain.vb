Module SubMain
    ''' <summary>
    ''' Compared against the latest version seen online through VersionToNumeric, so "5.5.5" is
    ''' compared as "555".
    ''' </summary>
    Friend Const SSolver_Version As String = "5.5.5"
    Friend Const SSolver_Build_Date As String = "  (build 1-23-2022 "

    ' Common Global declarations to be used throughout System Properties:
    Friend QPC_Freq As Long = 0 ' perf ctr freq
    ''' <summary>
    ''' Never assigned in this module beyond its initial zero. It is handed to SIM_2 and SYN_2 in
    ''' the command-line run.
    ''' </summary>
    Private QPC1 As Long = 0 ' performance ctrs. beg and end of run
    ''' <summary>
    ''' Set from the primary screen in SS_Main before Load_Config runs, because LTWH_check uses
    ''' these dimensions to clamp saved window positions and sizes.
    ''' </summary>
    Private screen_width As Integer
    Private screen_height As Integer
    Friend Const frmTopHeight As Short = 42 ' 42*twips per pixel (forms are constructed with respect to units of pixels)

    ' global vars for reading and writing files
    Friend bq_Output_FileNumber As Integer
    Friend ld_Output_FileNumber As Integer
    ''' <summary>
    ''' Only sy_Output_FileNumber is opened here. It receives the whole command-line report, for
    ''' both SIM and SYN runs.
    ''' </summary>
    Friend pm_Output_FileNumber As Integer 'output file number to be used for each output report
    Friend sy_Output_FileNumber As Integer

    ' base path to all result files, help  files, etc
    Friend App_root As String

    ' timing file names
    Friend BEQ_Output_File_PathName As String
    ''' <summary>
    ''' Filled in SS_Main from App_root, so they are empty until SS_Main has run.
    ''' </summary>
    Friend Espresso_Input_File_PathName As String
    Friend Espresso_Output_File_PathName As String
    Friend PERM_Output_File_PathName As String
    Friend SYN_Output_File_PathName As String

    ' system properties file
    Private SS_Config_File_PathName As String

    ' Help files
    Friend BEQ_Help_PathName As String
    Friend LDD_Help_PathName As String
    Friend LDD_SIM_Help_PathName As String 'same for SYN-SIM
    Friend PERM_Help_PathName As String
    Friend RAND_Help_PathName As String
    Friend SIM_Help_PathName As String
    Friend SYN_Help_PathName As String
    Friend PartData_PathName As String
    Friend Computer_Help_PathName As String
    Friend Metastable_Help_PathName As String
    Friend Overview_Help_PathName As String
    Friend Credits_Help_PathName As String
    Friend Options_Help_PathName As String

    ' recent docs arrays start with 101
    Friend Const Recent_Doc_Length As Integer = 9
    ''' <summary>
    ''' Each tool's start index sits 10 above the previous tool's. Blocks of Recent_Doc_Length
    ''' entries therefore do not overlap; for example, SIM uses 111 up to 119.
    ''' </summary>
    Friend Const BEQ_Recent_Doc_Start As Integer = 101
    Friend Const SIM_Recent_Doc_Start As Integer = 111
    Friend Const SYN_Recent_Doc_Start As Integer = 121
    Friend Const LDD_Recent_Doc_Start As Integer = 131
    Friend Const PERM_Recent_Doc_Start As Integer = 141

    ' Global var to store part info
    Friend Part_Info_Array() As PartRecord
    ''' <summary>
    ''' Counts macros loaded across both Add_Macros passes. A macro's primitive number is 36 plus
    ''' this count, so the first macro loaded gets 37.
    ''' </summary>
    Friend Macro_Load_Number As Integer

    ''' <summary>
    ''' Starts as a copy of partsLA_list. Add_Macros inserts each macro name just before the
    ''' trailing "- other parts -" entry, which always stays last.
    ''' </summary>
    Friend partsLB_list() As String

    ''' <summary>
    ''' secs_days is the check interval in seconds. tics_prev holds the .NET tick count of the last
    ''' online check, loaded from Str_Config(90).
    ''' </summary>
    Private secs_days As Integer
    Private tics_prev As Long

    ''' <summary>
    ''' Indices 0 to 200. Load_Config and Save_Config only read and write indices 1 to 200, so index
    ''' 0 is always left empty.
    ''' </summary>
    Friend Str_Config(200) As String
    Friend Const open_help_web As Integer = 94 ' Str_Config slot of the help source: "0" built-in, "1" web
    Friend VB_Command_Args As String = ""
    ''' <summary>
    ''' True whenever the trimmed command line is non-empty. It selects the batch branch in SS_Main
    ''' instead of the user interface.
    ''' </summary>
    Friend Command_Line_App As Boolean = False


    ''' <summary>
    ''' Fixed library part names. The final separator entry marks where Add_Macros inserts macro
    ''' names in partsLB_list.
    ''' </summary>
    Private partsLA_list() As String = { _
    "buffer", _
    "inverter", _
    "and", _
    "nand", _
    "or", _
    "nor", _
    "xor", _
    "xnor", _
    "d flip-flop", _
    "oscillator", _
    "read-only memory", _
    "read-write memory", _
    "256x4 ROM", _
    "256x4 RAM", _
    "JK flip-flop", _
    "LS74 d flip-flop", _
    "LS138 3:8 decoder", _
    "LS148 8:3 encoder", _
    "LS151 8:1 mux", _
    "LS153 4:1 mux", _
    "LS157 2:1 mux", _
    "LS163 counter", _
    "LS164 shift reg", _
    "LS181 ALU", _
    "LS193 up-dn cntr", _
    "LS194 univ shift reg", _
    "LS273 8-bit register", _
    "8-Bit Arithmetic Logic", _
    "    - other parts -"}

    ''' <summary>
    ''' Startup sequence with a fixed order. Paths are built from App_root, and the Temp and Macros
    ''' folders are created. Library tables, symbols and part info are initialized before macros are
    ''' loaded, and macro subpart totals are computed after both macro passes. The code then either
    ''' runs a batch SIM/SYN and writes SYN_Out.txt, or loads the config and opens the user
    ''' interface.
    ''' </summary>
    Friend Sub SS_Main()

        ' Any runtime error in the startup sequence, including errors raised inside Add_Macros,
        ' jumps to err_h. There a message is shown and the sub ends.
        On Error GoTo err_h

        QueryPerformanceFrequency(QPC_Freq)

        ' Set base path for reading and writing

        App_root = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LanteTro\SSolver", "InstallPath", "C:\SimpleSolver")
        ' Every folder and file path below is built from this root, so it must be set first.
        App_root = App_root & "\SSolver\bin"

        ' screen dimensions
        screen_width = Screen.PrimaryScreen.Bounds.Width
        ' Read before Load_Config, because the window-bounds checks depend on these values.
        screen_height = Screen.PrimaryScreen.Bounds.Height

        'command line to SSolver.exe
        VB_Command_Args = Trim(Command())

        ' Dir returns "" when the folder is absent, so each folder is created only once.
        ' Add_Macros calls Directory.GetFiles on \Macros, which needs the folder to exist.
        If Dir(App_root & "\Temp", FileAttribute.Directory) = "" Then MkDir(App_root & "\Temp")
        If Dir(App_root & "\Macros", FileAttribute.Directory) = "" Then MkDir(App_root & "\Macros")

        ' base path to all solver outputs and inputs
        BEQ_Output_File_PathName = App_root & "\Temp\BEQ_Out.txt"
        ' The solver temp files all live in App_root\Temp, which was created just above.
        Espresso_Input_File_PathName = App_root & "\Temp\Espr_Inp.txt"
        Espresso_Output_File_PathName = App_root & "\Temp\Espr_Out.txt"
        PERM_Output_File_PathName = App_root & "\Temp\PERM_Out.txt"
        SYN_Output_File_PathName = App_root & "\Temp\SYN_Out.txt"

        ' base path to all Properties files (when changed, saved and reloaded, gets reset to current App_root)
        SS_Config_File_PathName = App_root & "\SSolver_Config.txt"

        ' base path to all Help files
        BEQ_Help_PathName = App_root & "\SupportFiles\Help_BEQ.html"
        LDD_Help_PathName = App_root & "\SupportFiles\Help_LDD.html"
        LDD_SIM_Help_PathName = App_root & "\SupportFiles\Help_LDD_SIM.html" 'same for SYN-SIM
        PERM_Help_PathName = App_root & "\SupportFiles\Help_PERM.html"
        RAND_Help_PathName = App_root & "\SupportFiles\Help_RAND.html"
        SIM_Help_PathName = App_root & "\SupportFiles\Help_SIM.html"
        SYN_Help_PathName = App_root & "\SupportFiles\Help_SYN.html"
        PartData_PathName = App_root & "\SupportFiles\Help_Parts.html"
        Computer_Help_PathName = App_root & "\SupportFiles\Help_Computer.html"
        Metastable_Help_PathName = App_root & "\SupportFiles\Help_Metastability.html"
        Overview_Help_PathName = App_root & "\SupportFiles\Help_Overview.html"
        Credits_Help_PathName = App_root & "\SupportFiles\Help_Credits.html"
        Options_Help_PathName = App_root & "\SupportFiles\Help_SS_Options.html"

        'command line invokation:
        ' sim = circuit sim, unitized delay sim, bus sim, WTG-sim
        ' syn = NETLIST WTG SIM DSC logic speedpaths PTIM FF_types
        If VB_Command_Args <> "" Then
            ' Any non-empty argument text switches to batch mode, even text that does not start
            ' with "sim" or "syn".
            Command_Line_App = True
        Else
            Command_Line_App = False
        End If


        ' The order matters here. Part_Info_Array is sized to indices 0 to 98 before its library
        ' entries are filled. Macro_Load_Number is reset so the first macro lands at index 37, and
        ' the totals are computed only after both macro folders are loaded.
        Initialize_Constant_Arrays()
        Initialize_Symbol_Array()
        ' Macros are written at index 36 + Macro_Load_Number, so this bound caps that index at 98.
        ReDim Part_Info_Array(98)
        Initialize_Constant_Arrays_Part_Info()
        Macro_Load_Number = 0 ' ready to load macros after library parts are in place
        Add_Macros("\Macros", 1)
        ' The second pass reads \SS_mac with pass_number 2. It does not recopy the library list,
        ' so entries added from \Macros stay in partsLB_list.
        Add_Macros("\SS_mac", 2)
        Compute_Macro_Subpt_cnt_totals() 'used for both bool_eq and logic diagram
        Initialize_LineDraw_codes()
        Initialize_Scan_line_codes()

        ' Batch run. It builds a SpecRecord and buffers, runs the two solver passes, then writes
        ' everything to SYN_Out.txt in one Print.
        If Command_Line_App Then
            ' istantiate the string builder buffer class to create the output text file
            Dim StrBuffer_G As New BufferRecord
            Dim Spec_G As New SpecRecord

            'instantiate globals
            If LCase(Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Command(), 3)) = "sim" Then
                Spec_G.app = apptool.SIM
                StrBuffer_G.Construct_StringBuilders(apptool.SIM)
            Else
                Spec_G.app = apptool.SYN
                StrBuffer_G.Construct_StringBuilders(apptool.SYN)
            End If
            ' Arrays are sized for the chosen tool before Initialize fills them. The fixed
            ' settings below are then applied on top of those defaults.
            Spec_G.ReDim_Arrays(Spec_G.app)
            Spec_G.Initialize(Spec_G.app)
            Spec_G.HW_Mode = True

            ' SIM is command line option
            Spec_G.View_Input_Signals = False
            Spec_G.Boolean_Equation = True
            Spec_G.Boolean_FormatC = False
            Spec_G.Logic_Circuit = True
            Spec_G.Circuit_Zoom_Count = 0
            Spec_G.Expand_Hex = False
            Spec_G.Timing_Format = 4
            Spec_G.Waveform_CmdLine_SW = False 'overridden below
            Spec_G.Waveform_print_mode = 3

            'Open output file for write access (no file locks)
            sy_Output_FileNumber = FreeFile()
            FileOpen(sy_Output_FileNumber, SYN_Output_File_PathName, OpenMode.Output)

            Spec_G.Current_Result = Logic_result.result_tbd

            ' SIM runs with Netlist set True. SYN first resets its globals with
            ' Initialize_SYN_Globals_Rerun and sets Netlist False. Each tool runs pass 1 then pass
            ' 2, with QPC1 given to pass 2.
            If (Spec_G.app = apptool.SIM) Then

                Spec_G.Netlist = True

                SIM_Main.SIM_1(Spec_G, StrBuffer_G)
                SIM_Main.SIM_2(Spec_G, StrBuffer_G, QPC1)

              Else
                ' app=syn

                ' set up initial settings, SW states, paths
                Initialize_SYN_Globals_Rerun()
                Spec_G.Netlist = False

                SYN_Main.SYN_1(Spec_G, StrBuffer_G) ' first pass (return via stmt# n_message to ShowspecSYN

                SYN_Main.SYN_2(Spec_G, StrBuffer_G, QPC1)

            End If

            ' In test mode, a line with the circuit visit count, formatted with no decimals, is
            ' added to the report.
            If Spec_G.Test_SW Then
                sy_put_line_mgr(StrBuffer_G, "  " & FormatNumber(Visit_circuit_Count, 0))
            End If

            ' flush library parts tables
            If StrBuffer_G.StrBuf_char_count > 0 Then
                StrBuffer_G.StrBuf_All.Append(StrBuffer_G.StrBuffer.ToString)
            End If

            'write output buffers
            Print(sy_Output_FileNumber, StrBuffer_G.StrBuf_All.ToString)
            FileClose(sy_Output_FileNumber)

        Else ' User interface

            ' Validates every config entry, runs the version check and opens the last-used tool's
            ' window.
            Load_Config() 'Max = Load_Config() reads Str_Config() into memory

            frmBoolWindow.mnuDebug.Visible = False

        End If

            Exit Sub
' Handler for the whole sub. A message is shown only when an error number is set.
err_h:      If Err.Number > 0 Then MsgBox("Sub Main error: " & Err.Number & " " & Err.Description)
            If Command_Line_App And sy_Output_FileNumber > 0 Then FileClose(sy_Output_FileNumber)
    End Sub

    ''' <summary>
    ''' Registers each *.txt file in App_root &amp; in_path as a macro part. ReadFile splits a file
    ''' into paramArray and returns the field count in Vector_Pin_Index. A file is used only when
    ''' field 1 is "1" and there are exactly 8 fields. For each accepted file the code assigns the
    ''' next primitive number, loads its symbol, lists its name before the separator, and fills
    ''' Part_Info_Array, MSI_model_parts and MSI_model_netlist at that primitive.
    ''' </summary>
    Friend Sub Add_Macros(in_path As String, pass_number As Integer)

        Dim BlockRecord As New BlockRecord

        ' Holds indices 0 to 10. Fields 1 and 3 to 8 are read for each file, and it is reused for
        ' every file in the folder.
        Dim [paramArray](10) As String

        Dim MSI_Primitive As Integer
        Dim Parmname As String
        Dim ListInSzTo As Integer, ListOutSzTo As Integer
        Dim n_parms As Integer

        Dim cnt As Integer
        ' Passed unchanged to is_Assign_PR for every macro.
        Dim Max_size As Integer = 1000

        Dim Vector_Pin_Index As Integer = 0

        ' Directory.GetFiles throws if the folder is absent. That error reaches SS_Main's handler,
        ' since this sub has none.
        Dim Filenames_array() As String = System.IO.Directory.GetFiles(App_root & in_path, "*.txt")
        Dim arraysize As Integer

        ' Pass 1 resets partsLB_list to the fixed library names, so repeated startups do not keep
        ' stale macro entries.
        If pass_number = 1 Then ' first time through,save library parts list
            ReDim partsLB_list(UBound(partsLA_list))
            For cnt = 0 To UBound(partsLA_list)
                partsLB_list(cnt) = partsLA_list(cnt)
            Next
        End If

        ' With no files, UBound is -1 and the loop does not run. The cap sets the last index to
        ' 61: with 70 files, UBound 69 becomes 61 and files 0 to 61 are read, which is 62 files.
        arraysize = UBound(Filenames_array)
        If UBound(Filenames_array) > 60 Then arraysize = 61 ' limit the number of macros

        ' process file names array
        For cnt = 0 To arraysize
            If 36 + Macro_Load_Number >= UBound(Part_Info_Array) Then Exit For

            ' read the file into a list of single phrases in a python style array
            ReadFile(Filenames_array(cnt), Vector_Pin_Index, [paramArray])
            ' Files failing either test are skipped silently and use no macro number, so primitive
            ' numbers stay consecutive.
            If [paramArray](1) = "1" Then
                If Vector_Pin_Index = 8 Then ' written macro with correct num of params
                    ' Incremented before use, so the first accepted macro gets number 1 and
                    ' primitive 37, the second gets 38, and so on.
                    Macro_Load_Number = Macro_Load_Number + 1 ' incr for use as next index into sym(macro,k)
                    With BlockRecord 'initialize fields with parameters

                        .Macro_number = Macro_Load_Number
                        .Primitive = 36 + Macro_Load_Number
                        ' The macro name is the file name without its folder or extension; for
                        ' example, Adder4.txt gives "Adder4".
                        Dim filenameonly As String = System.IO.Path.GetFileNameWithoutExtension(Filenames_array(cnt))
                        .Block_name = filenameonly ' file name is the macro name
                        .Input_names = [paramArray](3)
                        .Output_names = [paramArray](4)
                        Load_Symbol(BlockRecord)

                        ' Grows the list by one and shifts the separator down. Example: with the
                        ' separator at index 28, ReDim makes 0 to 29, the macro name goes to 28
                        ' and the separator to 29. Macros thus appear in load order above it.
                        ReDim Preserve partsLB_list(UBound(partsLB_list) + 1)

                        'insert entry for macro at beginning of "other parts" section
                        partsLB_list(UBound(partsLB_list) - 1) = BlockRecord.Block_name
                        partsLB_list(UBound(partsLB_list)) = "    - other parts -"

                        MSI_Primitive = .Primitive

                        ' Parmname is the block name passed through Replace_Multiple with a space
                        ' and an underscore. It is used as both name arguments of is_Assign_PR.
                        Parmname = Replace_Multiple(.Block_name, " ", "_")

                        Split_String_to_Array(.Input_names)
                        ' CInt throws on a non-numeric field 5 or 6. The error ends all of startup
                        ' through SS_Main's handler.
                        ListInSzTo = CInt([paramArray](5))

                        Split_String_to_Array(.Output_names)
                        ListOutSzTo = CInt([paramArray](6))

                        ' The element count of field 7 is UBound + 1; for example, three split
                        ' entries give UBound 2 and n_parms 3.
                        n_parms = UBound(Split_String_to_Array([paramArray](7))) + 1 ' good for both non-vec ,vector

                        ' Fills Part_Info_Array at this macro's primitive number, with the input
                        ' and output sizes and part count read from the file.
                        is_Assign_PR(Part_Info_Array(MSI_Primitive), 0, 0, Parmname, 12, MSI_Primitive, False, " ", 0, Max_size, ListInSzTo, Parmname, "", ListOutSzTo, MSI_Primitive, n_parms, n_parms, 1, "")

                        ' The macro's parts text and netlist text are kept by primitive number,
                        ' next to its part info.
                        MSI_model_parts(MSI_Primitive) = [paramArray](7)
                        MSI_model_netlist(MSI_Primitive) = [paramArray](8)
                    End With
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' For each loaded macro, primitives 37 to 36 + Macro_Load_Number, stores the total subpart
    ''' count found by name. With no macros the loop does not run.
    ''' </summary>
    Friend Sub Compute_Macro_Subpt_cnt_totals()
        ' in logic table, save results by primitive type for all macros

        Dim CurName As String
        Dim last_primitive_no As Integer
        Dim primitive_no As Integer

        Dim cnt_tot As Integer

        last_primitive_no = 36 + Macro_Load_Number

        For primitive_no = 36 + 1 To last_primitive_no

            CurName = Part_Info_Array(primitive_no).Name_

            ' Reset before each call so one macro's total does not start from the previous one's.
            cnt_tot = 0
            Count_Total_SubParts(CurName, cnt_tot)

            Part_Info_Array(primitive_no).Subpt_cnt_total = cnt_tot

        Next primitive_no

    End Sub

    ''' <summary>
    ''' Decides New_Version_Available. A stored online version newer than this build sets it without
    ''' any network call. Otherwise, with auto-check on and the ping succeeding, a download happens
    ''' only when Str_Config(92) days have passed since the tick count in Str_Config(90). The new
    ''' time is recorded before downloading.
    ''' </summary>
    Private Sub Version_check()

        On Error GoTo err_h

        Dim year_d As Date
        Dim version2 As String

        ' Compared as padded digit strings. With a stored "5.6" the check is 555 < 560, so the
        ' newer version is already known and no download happens.
        If CInt(VersionToNumeric(SSolver_Version)) < CInt(VersionToNumeric(Str_Config(89))) Then ' current app version < checked on-line version
            ' an earlier version check shows a later version is available, just not installed
            If Str_Config(91) = True Then
                New_Version_Available = True
            End If
            Exit Sub
        End If
        If Str_Config(91) = True Then
            ' SSolver automatic version check is enabled
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            ' A failed ping exits before the stored check time is touched, so the check is retried
            ' on the next start.
            If Not Ping_OK() Then
                Exit Sub
            End If
            ' every days_chk days we will ping the version file and do a version check
            secs_days = 86400 * CInt(Str_Config(92))

            'Is last check greater than days_chk days ago?
            year_d = Now
            Dim tics As Long = year_d.Ticks
            ' Ticks are 100-nanosecond units, so dividing by 10,000,000 gives whole seconds since
            ' the last check.
            Dim secs As Long = (tics - tics_prev) \ 10000000

            ' "0" means no check has been recorded. The current time is stored in memory only and
            ' the sub exits, so the first download waits one full interval.
            If Str_Config(90) = "0" Then ' str_config(90) = last ping, tics_prev = number of 100 nanosec units since year 001 (.net Now))
                tics_prev = tics
                Str_Config(90) = CStr(tics_prev)
                Exit Sub
            End If

            If secs < secs_days Then Exit Sub ' not time to check for a new version
            ' The time is saved to disk before downloading, so a failed or bad download still
            ' counts as a check and is not retried until the interval passes again.
            tics_prev = tics
            Str_Config(90) = CStr(tics_prev)
            Save_Config() 'config file on disk and in memory get_ str_config(90) with time of last check

            'time to check for a newer version
            version2 = ""
            Dim myWebClient As New System.Net.WebClient()
            Dim myPageHTML As String
            ' Download failures raise an error that goes to err_h and shows a message.
            myPageHTML = myWebClient.DownloadString("https://www.version-host.example/version.txt")

            If myPageHTML <> "" Then
                ' Line feeds are removed and the text trimmed, so a one-line file such as "5.6"
                ' plus a newline becomes "5.6".
                myPageHTML = Replace(myPageHTML, ControlChars.Lf, "")
            End If
            version2 = Trim(myPageHTML)

            Dim cur_version_numeric As String
            cur_version_numeric = VersionToNumeric(version2)
            ' A reply that is not all digits after removing dots is ignored, and Str_Config(89)
            ' keeps its earlier value.
            If Not IsNumeric(cur_version_numeric) Then
                Exit Sub
            End If

            Str_Config(89) = version2

            Dim this_version As String = SSolver_Version
            this_version = VersionToNumeric(this_version)

            ' For example, an online "5.6" gives 560 > 555, which sets the flag.
            New_Version_Available = CInt(cur_version_numeric) > CInt(this_version)

        End If

            Exit Sub
err_h:      MsgBox("Version_check Error: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Removes the dots and pads to three digits so versions of different lengths compare as
    ''' integers: "5" gives "500", "5.5" gives "550", and "5.5.5" gives "555". Empty input stays ""
    ''' because its length is 0.
    ''' </summary>
    Private Function VersionToNumeric(version As String) As String
        ' VersionToNumeric = the version value converted to numeric by deleting all .'s

        VersionToNumeric = Trim(version) ' may be passed as trimmed, or not
        If VersionToNumeric <> "" Then
            VersionToNumeric = Replace(VersionToNumeric, ".", "")
        End If
        If Len(VersionToNumeric) = 1 Then
            VersionToNumeric = VersionToNumeric & "00"
        ElseIf Len(VersionToNumeric) = 2 Then
            VersionToNumeric = VersionToNumeric & "0"
        End If

    End Function

    ''' <summary>
    ''' Writes Str_Config(1) through Str_Config(200), one per line, so line i of the file is read
    ''' back into index i. Any error leaves the sub without a message.
    ''' </summary>
    Friend Sub Save_Config()
        ' str_config(1-200) is fully loaded before call

        On Error GoTo err_h

        Dim i As Integer
        Dim file_no As Integer

        file_no = FreeFile()
        FileOpen(file_no, SS_Config_File_PathName, OpenMode.Output)
        ' Write Lines to file.
        For i = 1 To UBound(Str_Config)
            PrintLine(file_no, Str_Config(i))
        Next
        FileClose(file_no)

        Exit Sub
err_h:
        If file_no > 0 Then FileClose(file_no)

    End Sub

    ''' <summary>
    ''' Clears Str_Config, copies lines from the config file when it exists, then replaces every
    ''' missing or invalid entry with a default. Window bounds are clamped, TabSize,
    ''' Font_Size_SessionFixed and tics_prev are set, and the version check runs. The window for
    ''' Str_Config(1) is then shown, with the overview as well when no config file existed.
    ''' </summary>
    Private Sub Load_Config()
        ' fill config_file(1-200) with values from the props file on disk
        ' or with default values if disk file not present

        Dim i As Integer
        Dim screen_change As Boolean
        Dim cnt As Integer
        Dim [paramArray]() As String
        Dim s As String
        Dim n As Integer

        ' Clearing first means any entry the file does not supply is "", which fails every check
        ' below and receives its default.
        For i = 0 To UBound(Str_Config) ' initialize values in Str_Config
            Str_Config(i) = ""
        Next i

        'Load config file array Str_Config(200) from file
        screen_change = False

        If Dir(SS_Config_File_PathName, FileAttribute.Normal) <> "" Then

            ' flag if screen dims chg'd to kick any window not visible back to visibility
            screen_change = True

            cnt = 0 'reuse of var from entry value (number of default blanks required to read past)
            ReDim [paramArray](UBound(Str_Config))
            ' On return cnt holds the number of values read. The copy below is limited to index
            ' 200, so a longer file loses its extra lines and a shorter one leaves the higher
            ' entries for defaults.
            ReadFile(SS_Config_File_PathName, cnt, [paramArray]) ' cnt = number of array values, if less than .props file lines, then use default values for the upper array entries
            If cnt <= UBound(Str_Config) Then
                n = cnt
            Else
                n = UBound(Str_Config)
            End If
            For i = 1 To n
                Str_Config(i) = [paramArray](i)
            Next

        End If ' ... else load default values in case of no props file, or some array entries not filled by props file

        ' Fill in any default values that weren't assigned from config file, and correct incorrectly valued array elements

        If Not Boolean_Value(Str_Config(2)) Then : Str_Config(2) = "True" : End If ' SS_maximized
        If Not Boolean_Value(Str_Config(3)) Then : Str_Config(3) = "False" : End If ' SS_minimized on startup
        If Not Boolean_Value(Str_Config(82)) Then : Str_Config(82) = "True" : End If ' maximize logic diag
        If Not Boolean_Value(Str_Config(81)) Then : Str_Config(81) = "False" : End If ' minimize logic diag on entry

        If Not Boolean_Value(Str_Config(4)) Then : Str_Config(4) = "False" : End If ' verb hdr
        If Not Boolean_Value(Str_Config(5)) Then : Str_Config(5) = "True" : End If ' verb parms
        If Not Boolean_Value(Str_Config(6)) Then : Str_Config(6) = "True" : End If ' verb prts
        ' A value in 0 to 2000 is kept but then limited to 630 when it exceeds 633: "1000" becomes
        ' "630", while "633" stays.
        If Not In_Range(Str_Config(8), 0, 2000) Then : Str_Config(8) = "344" : End If ' verb cmt
        If CInt(Str_Config(8)) > 633 Then : Str_Config(8) = "630" : End If ' verb cmt
        If Not Boolean_Value(Str_Config(9)) Then : Str_Config(9) = "False" : End If ' verb prts use brief format
        If Not In_Range(Str_Config(10), 0, 3) Then : Str_Config(10) = "0" : End If ' bool equ type (log sym)
        If Not Boolean_Value(Str_Config(11)) Then : Str_Config(11) = "False" : End If 'Find_val_mode

        ' Each window uses four entries starting at the given index: left, top, width and height.
        ' The blocks begin at 151, 155, 159 and so on, up to 179.
        LTWH_check(151 + 0) ' bool window
        LTWH_check(151 + 4) ' edit bool window

        If Not Boolean_Value(Str_Config(22)) Then : Str_Config(22) = "False" : End If ' Log_diagram_orientn
        If Not In_Range(Str_Config(23), -99999, 99999) Then : Str_Config(23) = "1" : End If ' step_x
        If Not In_Range(Str_Config(24), -99999, 99999) Then : Str_Config(24) = "50" : End If ' W_ht - chg to 50
        If Not In_Range(Str_Config(25), 1, 99999) Then : Str_Config(25) = "10" : End If ' L_wd
        If Not Boolean_Value(Str_Config(26)) Then : Str_Config(26) = "True" : End If '  Note_Place_Up
        If Not Boolean_Value(Str_Config(27)) Then : Str_Config(27) = "True" : End If '  Hide_frm_on_Call_to_another_Frm

        ' If the stored file is missing, the code falls back to App_root\MapFile\Zoo.txt when that
        ' file exists, otherwise to "".
        If Not File_Exists(Str_Config(30), False) Then ' bitmap used for logic diagram
            s = App_root & "\MapFile\Zoo.txt"
            If File_Exists(s, False) Then
                Str_Config(30) = App_root & "\MapFile\Zoo.txt"
            Else ' default to something
                Str_Config(30) = ""
            End If
        End If

        LTWH_check(151 + 8) ' logic diagram

        If Not Boolean_Value(Str_Config(32)) Then : Str_Config(32) = "False" : End If '' View_Input_Signals
        s = Str_Config(33)
        ' Only the exact strings "0" to "4" are accepted; anything else, including " 3", becomes
        ' "3".
        Select Case True
            Case s = "0", s = "1", s = "2", s = "3", s = "4" : 'valid
            Case Else : Str_Config(33) = "3" ' sim_pitch
        End Select

        If Not In_Range(Str_Config(35), 0, 2000) Then : Str_Config(35) = "344" : End If ' maxsize of analog wavefms in text file
        If CInt(Str_Config(35)) > 633 Then : Str_Config(35) = "630" : End If ' maxsize of analog wavefms in text file

        If Not Boolean_Value(Str_Config(36)) Then : Str_Config(36) = "False" : End If '  Echo Input Signals in SIM Waveform
        If Not Boolean_Value(Str_Config(37)) Then : Str_Config(37) = "True" : End If '  Include 2-state Signals in SIM Waveform
        If Not Boolean_Value(Str_Config(38)) Then : Str_Config(38) = "True" : End If '  Include 4-State Signals in SIM Waveform 

        If Not Boolean_Value(Str_Config(39)) Then : Str_Config(39) = "True" : End If '  Include Intermediate Pres-states
        If Not Boolean_Value(Str_Config(40)) Then : Str_Config(40) = "False" : End If ' include netlists in sim output
        If Not Boolean_Value(Str_Config(42)) Then : Str_Config(42) = "True" : End If '  WTG_readout_direction (TRUE: latest sig on top)
        If Not Boolean_Value(Str_Config(43)) Then : Str_Config(43) = "False" : End If ' for future use: - Vcd__output (FALSE when not implemented)

        LTWH_check(151 + 12) ' SIM output window

        If Not Boolean_Value(Str_Config(52)) Then : Str_Config(52) = "False" : End If ' view in signals SYN
        s = Str_Config(53) 'sim pitch SYN
        Select Case True
            Case s = "0", s = "1", s = "2", s = "3", s = "4" : 'valid
            Case Else : Str_Config(53) = "3" ' sim_pitch
        End Select

        If Not In_Range(Str_Config(55), 0, 2000) Then : Str_Config(55) = "344" : End If ' max avg datasz
        If CInt(Str_Config(55)) > 633 Then : Str_Config(55) = "630" : End If ' max avg datasz

        If Not Boolean_Value(Str_Config(56)) Then : Str_Config(56) = "True" : End If '  Include 2-state Signals in Syn Waveform
        If Not Boolean_Value(Str_Config(57)) Then : Str_Config(57) = "False" : End If '  Include 4-State Signals in Syn Waveform 
        If Not Boolean_Value(Str_Config(58)) Then : Str_Config(58) = "True" : End If '  Include Intermediate Pres-states
        If Not Boolean_Value(Str_Config(59)) Then : Str_Config(59) = "True" : End If ' Hide Library Parts in Logic Diagram
        If Not Boolean_Value(Str_Config(60)) Then : Str_Config(60) = "False" : End If ' Include Non Edge Sens FFs

        If Not In_Range(Str_Config(77), 1, 2147) Then : Str_Config(77) = "1" : End If ' MaxCheckCount

        LTWH_check(151 + 16) ' SYN output window
        If Not Boolean_Value(Str_Config(91)) Then : Str_Config(91) = "True" : End If ' Auto Vers Check Enable, earlier: False
        If Not In_Range(Str_Config(92), 1, 99) Then : Str_Config(92) = "5" : End If ' ChkVersion_Every_n_Days
        If Not In_Range(Str_Config(94), 0, 1) Then : Str_Config(94) = "0" : End If ' sound
        ' OrElse skips CInt when the text is not numeric, so a value such as "abc" gets the
        ' default without raising an error.
        If Not IsNumeric(Str_Config(95)) OrElse CInt(Str_Config(95)) < 1 Then : Str_Config(95) = "3" : End If ' sw tabsize
        TabSize = CInt(Str_Config(95))
        If Not IsNumeric(Str_Config(96)) Then : Str_Config(96) = "19" : End If ' textcode fnt sz
        If Not In_Range(Str_Config(96), 2, 64) Then : Str_Config(96) = "19" : End If ' textcode fnt sz
        ' Read after the range check, so the font size is always from 2 to 64.
        Font_Size_SessionFixed = CInt(Str_Config(96))
        ' A stored version that is not numeric once its dots are removed is reset to "0".
        ' Version_check then sees it as "000", lower than any build.
        If Not IsNumeric(VersionToNumeric(Str_Config(89))) Then : Str_Config(89) = "0" : End If ' Conv checked latest app ver to nummeric in appver % 1000, and val 0 to insure >1500 appver % 1000
        If Not IsNumeric(Str_Config(90)) Then : Str_Config(90) = "0" : End If ' checked latest app ver on-line
        ' Must be loaded before Version_check, which measures the time since this tick value.
        tics_prev = CLng(Str_Config(90))

        LTWH_check(151 + 20) ' PERM window
        LTWH_check(151 + 24) ' partsLAB window
        LTWH_check(151 + 28) ' PERM edit rep window

        ' Runs after all validation, because it reads entries 89 to 92 and may save the whole
        ' array.
        Version_check() ' set new_version_available to TRUE if the on-line version is greater than current

        ' An empty or unknown tool name opens the first app in app_list, the same as "BEQ".
        Select Case Str_Config(1)
            Case "BEQ" : Show_Form(app_list(0))
            Case "LDD" : Show_Form(app_list(1))
            Case "SYN" : Show_Form(app_list(2))
            Case "SIM" : Show_Form(app_list(3))
            Case "PERM" : Show_Form(app_list(4))
            Case "RAND" : Show_Form(app_list(5))
            Case Else : Show_Form(app_list(0))
        End Select

        If Not screen_change Then Show_Overview() ' previously no Str_Config file, else use str_config(1)

    End Sub

    ''' <summary>
    ''' Keeps a saved window reachable on the primary screen. Width and height must be from 200 to
    ''' screen size + 10, else 746 and 725. Left may go off the left edge by no more than width -
    ''' 200 and no further right than screen_width - 200. Top must be from 0 to screen_height - 200.
    ''' </summary>
    Private Sub LTWH_check(cfg_start As Integer)

        ' this checks if loc and size and width are within expected bounds
        ' if not corrects any off-screen values by resetting to default

        ' width
        If Not In_Range(Str_Config(cfg_start + 2), 200, screen_width + 10) Then : Str_Config(cfg_start + 2) = "746" : End If

        ' height
        If Not In_Range(Str_Config(cfg_start + 3), 200, screen_height + 10) Then : Str_Config(cfg_start + 3) = "725" : End If

        ' Width is corrected before this because the left limit depends on it. On a 1920-wide
        ' screen with width 746, a left of -600 becomes -546 and 1800 becomes 1720; the integer
        ' result is stored back as text.
        If Not IsNumeric(Str_Config(cfg_start)) Then ' str_config(start) = Ltop  = x coord of window
            Str_Config(cfg_start) = "0"
        ElseIf CInt(Str_Config(cfg_start)) < -(CInt(Str_Config(cfg_start + 2)) - 200) Then ' at least 200 of wd must be still visible
            Str_Config(cfg_start) = -(CInt(Str_Config(cfg_start + 2)) - 200)
        ElseIf CInt(Str_Config(cfg_start)) > screen_width - 200 Then ' left edge no more then 200 back from R
            Str_Config(cfg_start) = screen_width - 200
        End If


        ' With a screen height of 1080, a top of 950 becomes 880, and a negative top becomes 0.
        If Not IsNumeric(Str_Config(cfg_start + 1)) Then ' str_config(start+1) = Htop =y coord of window
            Str_Config(cfg_start + 1) = "0"
        ElseIf CInt(Str_Config(cfg_start + 1)) < 0 Then
            Str_Config(cfg_start + 1) = "0"
        ElseIf CInt(Str_Config(cfg_start + 1)) > screen_height - 200 Then ' insure 1/3  of ht must be still visible
            Str_Config(cfg_start + 1) = screen_height - 200
        End If

    End Sub

    ''' <summary>
    ''' Tests whether the text is a valid stored Boolean, not whether it is true: both "True" and
    ''' "False" return True, and anything else returns False.
    ''' </summary>
    Private Function Boolean_Value(str_renamed As String) As Boolean
        If str_renamed = "True" Or str_renamed = "False" Then
            Boolean_Value = True
        Else
            Boolean_Value = False
        End If
    End Function

    ''' <summary>
    ''' Inclusive on both ends, and non-numeric text gives False. CInt rounds a fractional value
    ''' before comparing, so "3.6" is tested as 4.
    ''' </summary>
    Private Function In_Range(strNum As String, ByRef lo As Integer, ByRef hi As Integer) As Boolean
        If IsNumeric(strNum) Then
            If CInt(strNum) >= lo And CInt(strNum) <= hi Then
                In_Range = True
            Else
                In_Range = False
            End If
        Else
            In_Range = False
        End If
    End Function
End Module

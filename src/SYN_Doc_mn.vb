Friend Module SYN_Doc_mn


    '*-- Section names for Instruction display and Error Check logic.  -* 
    Friend Const IN_OUT_SIGNALS As Integer = 0
    ''' <summary>
    ''' Indices 1 and 5 are numbered but have blank names in Section_Name.
    ''' </summary>
    Friend Const sp2 As Integer = 1 'SCREEN ONLY
    Friend Const NETLIST As Integer = 2
    Friend Const OPTIONS As Integer = 3
    Friend Const PARTS As Integer = 4
    Friend Const sp6 As Integer = 5 'SCREEN ONLY
    Friend Const END_OF_SPEC As Integer = 6

    ''' <summary>
    ''' Each section constant indexes its own name, so this array must stay in the order 0 to 6,
    ''' e.g. Section_Name(PARTS) is "PARTS".
    ''' </summary>
    Friend Section_Name() As String = {"IN_OUT_SIGNALS", _
                               "", _
                               "NETLIST", _
                               "OPTIONS", _
                               "PARTS", _
                               "", _
                               "END_OF_SPEC"}

    'OPTIONS =============================================
    Friend Const NO_AND_OR_O As Integer = 0
    ''' <summary>
    ''' Each option constant indexes its name in Option_Name, where index 3 is blank because no
    ''' option uses 3, e.g. Option_Name(SOLUTION_F) is "SOLUTION_First".
    ''' </summary>
    Friend Const NO_GLIT As Integer = 1
    Friend Const NO_OUTPUT_GLIT As Integer = 2
    'For this version only:
    Friend Const SOLUTION_F As Integer = 4
    Friend Const SOLUTION_S As Integer = 5
    Friend Const SOLUTION_E As Integer = 6
    Friend Const SOLUTION_A As Integer = 7
    Friend Const WAVEFORM_0 As Integer = 8
    Friend Const WAVEFORM_1 As Integer = 9
    Friend Const WAVEFORM_2 As Integer = 10
    Friend Const WAVEFORM_3 As Integer = 11
    Friend Const FF_2IN_SYNC As Integer = 12
    Friend Const FF_3IN_SYNC As Integer = 13
    Friend Const FF_4IN_SYNC As Integer = 14
    Friend Const FF_ALL_SYNC As Integer = 15
    Friend Const NO_FF_INI As Integer = 16
    Friend Const GATE_LATCH As Integer = 17
    Friend Const OUT_DED As Integer = 18
    ''' <summary>
    ''' OUT_SYNC is the last index of the twenty Option_Name entries, so a new option needs its
    ''' constant and its name added at the same index.
    ''' </summary>
    Friend Const OUT_SYNC As Integer = 19
    'NOTE: gate_latch is implemented by use of a d-ff output/clock feedback
    'VHDL code examination in 2008 does not reveall how this was done.
    Friend Option_Name() As String = {"NO_AND_OR_Order", _
                                  "NO_GLITches", _
                                  "NO_OUTPUT_GLITch", _
                                  "", _
                                  "SOLUTION_First", _
                                  "SOLUTION_Simple", _
                                  "SOLUTION_Equiv", _
                                  "SOLUTION_All", _
                                  "WAVEFORM_0", _
                                  "WAVEFORM_1", _
                                  "WAVEFORM_2", _
                                  "WAVEFORM_3", _
                                  "FF_2IN_SYNC", _
                                  "FF_3IN_SYNC", _
                                  "FF_4IN_SYNC", _
                                  "FF_ALL_SYNC", _
                                  "NO_FF_INItialize", _
                                  "GATE_LATch_allwd", _
                                  "OUT_DEDicated", _
                                  "OUT_SYNChronous"}

End Module

Option Explicit On

Module Perm_Globals
    Friend Const GroupDelim As String = "."
    ''' <summary>
    ''' Counts every candidate item tried by the visitors; on every 1000th visit they call
    ''' frmPermWindow.DoEvents_Sub.
    ''' </summary>
    Friend pm_Visit_Count As Long
    Friend pm_Timer1_count As Integer = 0
    Friend pm_DoIt_in_process As Boolean = False

    Friend Example_Description As String = ""

    Friend Example_Descript_lines_Max As Integer = 20       ' total header lines for permutations file
    ''' <summary>
    ''' Output stops once Perm_Byte_Count reaches this many characters, 10,000,000. The count
    ''' includes the two CRLF characters of each line.
    ''' </summary>
    Friend Perm_Byte_Limit As Long = 10000000
    Friend Perm_Byte_Count As Long = 0
    Friend Save_to_RAM As Boolean = True

    Friend Const Max_Base_Number As Integer = 999           ' maximum allows numbers to range from 1 to 999
    Friend Const MAX_Number_of_Digits As Integer = 99       ' maximum range of digits 2 to 99

    ''' <summary>
    ''' Both arrays are indexed by item number, so items run from 1 to Max_Base_Number.
    ''' </summary>
    Friend PERM_Map_Array(Max_Base_Number) As String        ' holds the Map info (names)
    Friend PERM_Number_Array(Max_Base_Number) As Integer    ' holds the Number info

    Friend Permutation_generation_stopped As String         ' ERROR msgs
    Friend pm_Fall_thru_and_Terminate As Boolean = False

    ' for  	Sub 	pm_put_line_mgr(...) 	StrBuffer.Append(put_string & vbCrLf)
    Friend StrBuf_char_count As Integer = 0                 ' holds number of unwritten characters in StrBuffer

    Friend PERM_Option_Show As Boolean = True
    Friend PERM_Option_MapNames As Boolean = False
    Friend PERM_Option_Start_at_0 As Boolean = False
    Friend PERM_Option_Start_at_1 As Boolean = False

    Friend PERM_Option_NumberFile As Boolean = False
    Friend PERM_Option_Sort As Boolean = False
    Friend PERM_Option_SortGroups As Boolean = False
    Friend PERM_Option_RevSort As Boolean = False
    Friend PERM_Option_RevSortGroups As Boolean = False
    Friend PERM_Option_Unique As Boolean = False
    Friend PERM_Option_Sum As Boolean = False
    Friend PERM_Option_Space As Boolean = False

    Friend PERM_Option_Align As Boolean = False
    Friend PERM_Option_Sort_Mode As Integer = 0

    Friend PERM_MapNames_and_Map_File_Exists As Boolean = False      ' to check for errors
    Friend PERM_Numbers_and_Number_File_Exists As Boolean = False    ' to check for errors

    Friend SumLimit_sum As Integer = 0
    Friend SumLimit_Value As Integer = 0
    Friend Groups_Value As Integer = 0

    ''' <summary>
    ''' Number of columns per dot-separated group. The writers start a new group at each column
    ''' where column Mod Group_Size = 1.
    ''' </summary>
    Friend Group_Size As Integer = 1
    Friend Write_Perm_Enable As Boolean = True
    Friend TOTAL_Perms As Long = 0

    ''' <summary>
    ''' PERM_Src_count is how many items each column may take. PERM_Snk_count is how many columns
    ''' each permutation has, and so it is also the recursion depth.
    ''' </summary>
    Friend PERM_Src_count As Integer = 0                        ' set by counters at top of program
    Friend PERM_Snk_count As Integer = 0
    ''' <summary>
    ''' Field width that the aligned writers pad each item to.
    ''' </summary>
    Friend Max_length_of_Perm_string_plus1 As Integer = 0

    ''' <summary>
    ''' Collects lines in StrBuffer and, once more than 1000 characters are pending, moves them to
    ''' StrBuf_All or to the open output file and adds them to Perm_Byte_Count. The byte limit
    ''' therefore sees the count grow in chunks of just over 1000, and text still pending after the
    ''' last call is neither moved nor counted here.
    ''' </summary>
    Friend Sub pm_put_line_mgr(ByRef StrBuffer As System.Text.StringBuilder,
                               ByRef StrBuf_All As System.Text.StringBuilder, ByRef put_string As String)
        StrBuffer.Append(put_string & vbCrLf)
        StrBuf_char_count = StrBuf_char_count + Len(put_string) + 2
        If StrBuf_char_count > 1000 Then
            Perm_Byte_Count = Perm_Byte_Count + StrBuf_char_count
            If Save_to_RAM Then
                StrBuf_All.Append(StrBuffer.ToString)
            Else
                Print(pm_Output_FileNumber, StrBuffer.ToString)
            End If
            StrBuffer.Remove(0, StrBuffer.Length)
            StrBuf_char_count = 0
        End If
    End Sub

End Module

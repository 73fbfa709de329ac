Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class frmPermWindow
    Inherits System.Windows.Forms.Form
    '
    Private Sub cmdDoIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDoIt.Click
        ' Any runtime error in this handler, such as a CLng or CInt conversion of text that is not
        ' a number, jumps to exit_cmdDoIt_Click. That handler shows the message, flushes any
        ' buffered output, resets the button colour and clears pm_DoIt_in_process.
        On Error GoTo exit_cmdDoIt_Click
        '
        Dim ij As Integer
        ' Save_Str receives the lines that ReadFile returns. It is resized to
        ' UBound(PERM_Map_Array) before each read, so line ij lines up with slot ij of the map and
        ' number arrays.
        Dim Save_Str() As String


        ' DoIt_Clicked is set before any validation, so it stays True even when the handler exits
        ' early.
        DoIt_Clicked = True

        If pm_DoIt_in_process Then
            ' This is a re-entry guard. DoEvents calls made during a run let another click reach
            ' this handler, and such a click returns here without starting a second generation.
            Exit Sub
        End If
        StrBuf_char_count = 0

        ' An empty custom limit defaults to "1". A value above 2147 is rejected, reset to "1", and
        ' the whole run is abandoned before any output state changes.
        If rbCustomMB.Checked = True Then
            If txtCustomMB.Text = "" Then
                txtCustomMB.Text = "1"
            Else
                ' CLng raises an error on text that is not a number, so such text goes to the
                ' error handler instead of this range check.
                If CLng(txtCustomMB.Text) > 2147 Then
                    MsgBox("Custom Storage Limit must be <= 2147")
                    txtCustomMB.Text = "1"
                    Exit Sub
                End If
            End If
        End If
        ' The trimmed limit text is stored in slot 77 of Str_Config, which the SubMain.Save_Config
        ' call further down persists.
        Str_Config(77) = Trim(txtCustomMB.Text)

        ' Output is kept in memory only when the byte limit is at most 10,000,000. For example, a
        ' limit of 5,000,000 builds the result in StrBuf_All, while 20,000,000 sends it to
        ' PERM_Output_File_PathName.
        Save_to_RAM = (Perm_Byte_Limit <= 10000000)

        ' The byte count starts at zero on every run. At the end it is compared with
        ' Perm_Byte_Limit to decide whether the count line reads "x of y".
        Perm_Byte_Count = 0
        '
        Dim StrBuf_COLL As New System.Text.StringBuilder("", 2000)
        '
        Dim StrBuf_All As New System.Text.StringBuilder("", 1000000)
        '
        pm_DoIt_in_process = True
        '
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(224, System.Byte), CType(224, System.Byte), CType(224, System.Byte))
        '
        My.Application.DoEvents()
        '
        pm_Timer1_count = 0
        '
        mnuSaveOutput.Enabled = True
        ' The save and print commands for the output become available as soon as a run starts.
        mnuPrintOutput.Enabled = True
        '
        SaveToolStripButton2.Enabled = True
        ' The toolstrip buttons mirror the menu items enabled just above.
        PrintPreviewToolStripButton2.Enabled = True
        PrintToolStripButton2.Enabled = True
        '
        Str_Config(1) = "PERM"
        '
        txtResult.Text = ""
        '
        SubMain.Save_Config()
        '
        Permutation_generation_stopped = vbCrLf & "* Permutation generation stopped after " & CStr(Perm_Byte_Limit \ 1000000) & " MB of text ..."
        '
        Dim Error_Occurred As Boolean = False
        ' Three separate flags record input problems. Generation runs only when none of them is
        ' set.
        Dim Line_Width_OverRun As Boolean = False
        Dim ReqmtsSpecs_Changed As Boolean = False
        '
        txtResult.Text = ""
        '
        If IsNumeric(txtPermBase.Text) And IsNumeric(txtPermWidth.Text) Then
            Base_Number = CInt(txtPermBase.Text)
            ' A base below 1 is an error only when no number file supplies the values.
            If Base_Number < 1 And Not PERM_Option_NumberFile Then
                Error_Occurred = True
                txtResult.Text = txtResult.Text & " ""Base Number"" must be greater than 0" & vbLf
            End If
            ' CInt rounds fractional text instead of rejecting it, so "2.6" becomes 3.
            Number_of_Digits = CInt(txtPermWidth.Text)
            If Number_of_Digits < 1 Then
                Error_Occurred = True
                txtResult.Text = txtResult.Text & " ""Number of Digits"" must be greater than 0" & vbLf
            End If
            ' With Unique, every position needs a distinct value, so the width cannot exceed the
            ' count of values. For example, base 5 with width 6 is rejected.
            If Number_of_Digits > Base_Number And PERM_Option_Unique And Not PERM_Option_NumberFile Then
                Line_Width_OverRun = True
                txtResult.Text = txtResult.Text & " ""Number of Digits"" must be less/equal to ""Base Number"" with the Unique option" & vbLf
            End If
            '
            If PERM_Option_NumberFile Then
                ' The number file is read first so that NumberFile_Line_count is current for the
                ' Unique width check that follows.
                Read_NumberFile(NumberFile_Path, Line_Width_OverRun)
                If Number_of_Digits > NumberFile_Line_count And PERM_Option_Unique Then
                    Line_Width_OverRun = True
                    txtResult.Text = txtResult.Text & " ""Number of Digits"" must be less/equal to the quantity of numbers in the Number File with the Unique option" & vbLf
                End If
            End If
        End If
        '
        If Not IsNumeric(txtPermBase.Text) And Not PERM_Option_NumberFile Then
            ' Text that is not a number in the base box is ignored when a number file supplies the
            ' values.
            Error_Occurred = True
            txtResult.Text = txtResult.Text & " ""Base Number"" must be a positive number greater than 0" & vbLf
        End If
        '
        If Not IsNumeric(txtPermWidth.Text) Then
            Error_Occurred = True
            txtResult.Text = txtResult.Text & " ""Number of Digits"" must be a positive number greater than 0" & vbLf
        End If
        '
        Groups_Value = 1
        '
        If IsNumeric(txtGroups.Text) Then
            ' A Groups value below 1 is an error. Groups_Value keeps its default of 1 in that
            ' case.
            If CInt(txtGroups.Text) < 1 Then
                Error_Occurred = True
                txtResult.Text = txtResult.Text & " ""Groups"" must be greater than 0" & vbLf
            Else
                Groups_Value = CInt(txtGroups.Text)
            End If
        Else
            ' A blank Groups box is allowed and leaves Groups_Value at 1. Any other text that is
            ' not a number is an error.
            If Trim(txtGroups.Text) <> "" Then
                Error_Occurred = True
                txtResult.Text = txtResult.Text & " ""Groups"" must be a number greater than 0" & vbLf
            End If
        End If

        ' Groups cannot exceed the width. Otherwise, Group_Size is the integer quotient: width 7
        ' with 2 groups gives 3.
        If Groups_Value > Number_of_Digits Then
            Error_Occurred = True
            txtResult.Text = txtResult.Text & " ""Groups"" must be less than or equal to ""Number of Digits""" & vbLf
        Else
            Group_Size = Number_of_Digits \ Groups_Value
        End If
        '
        If PERM_Option_Sum Then
            ' The sum limit is only read when the Sum option is on, and it may be negative.
            If IsNumeric(txtSumLimit.Text) Then
                SumLimit_Value = CInt(txtSumLimit.Text)
            Else
                Error_Occurred = True
                txtResult.Text = txtResult.Text & " ""Sum"" must be a positive or negative number" & vbLf
            End If
        End If
        '
        If PERM_Option_Show Then
            ' The map-file and number-file requirements are checked only when results are to be
            ' shown. A missing file sets ReqmtsSpecs_Changed, which blocks generation.
            If PERM_Option_MapNames And PERM_MapNames_and_Map_File_Exists = False Then
                txtResult.Text = txtResult.Text & " A Map File is required (File/Load Map File) with Option ""Map Names""" & vbLf
                ReqmtsSpecs_Changed = True
            End If
            If PERM_Option_NumberFile And PERM_Numbers_and_Number_File_Exists = False Then
                txtResult.Text = txtResult.Text & " A Number File is required (File/Load Number File) with Option ""Number File""" & vbLf
                ReqmtsSpecs_Changed = True
            End If
        End If
        '
        If Not (Error_Occurred Or Line_Width_OverRun Or ReqmtsSpecs_Changed) Then
            '
            Dim Offset As Integer
            '
            If PERM_Option_Start_at_0 And Not PERM_MapNames_and_Map_File_Exists Then
                ' Start-at-0 shifts the default labels down by one, so base 3 shows 0, 1, 2
                ' instead of 1, 2, 3. The shift is not applied when a map file supplies the names.
                Offset = -1
            Else
                Offset = 0
            End If
            '
            For ij = 1 To UBound(PERM_Map_Array)
                ' Every slot up to the upper bound of the array gets a default label and value,
                ' not just the first Base_Number slots.
                PERM_Map_Array(ij) = CStr(ij + Offset)
                PERM_Number_Array(ij) = ij + Offset
            Next
            '
            If PERM_Numbers_and_Number_File_Exists Then
                '
                NumberFile_Line_count = 0
                ' The number file is read again here into Save_Str. This refills the arrays after
                ' the defaults above overwrote them.
                Dim Num_Lines As Integer = 0
                ReDim Save_Str(UBound(PERM_Map_Array))
                ReadFile(NumberFile_Path, Num_Lines, Save_Str)
                '
                Dim UBnd As Integer = 999
                ' At most 999 lines are used, or fewer if the file is shorter.
                If Num_Lines < UBnd Then
                    UBnd = Num_Lines
                End If
                For ij = 1 To UBnd
                    ' Blank lines are skipped and the values are packed from index 1. For example,
                    ' the lines "4", "", "9" give PERM_Number_Array(1)=4, PERM_Number_Array(2)=9
                    ' and a count of 2. Without map names, the file text is also the display
                    ' string.
                    If Trim(Save_Str(ij)) <> "" Then
                        NumberFile_Line_count += 1
                        ' CInt raises an error on a non-blank line that is not a number, which
                        ' sends control to the handler.
                        PERM_Number_Array(NumberFile_Line_count) = CInt(Trim(Save_Str(ij)))
                        If Not PERM_Option_MapNames Then
                            PERM_Map_Array(NumberFile_Line_count) = Trim(Save_Str(ij))
                        End If
                    End If
                Next

            End If
            '
            If PERM_Numbers_and_Number_File_Exists Then
                ' PERM_Src_count is the number of values each position draws from: the packed file
                ' count when a number file is present, otherwise the base.
                PERM_Src_count = NumberFile_Line_count
            Else
                PERM_Src_count = Base_Number
            End If
            '
            If PERM_MapNames_and_Map_File_Exists And PERM_Option_Show Then
                '
                Dim Num_Lines As Integer = 0
                ' Map names are loaded only when results will be shown, since only the displayed
                ' text uses them.
                ReDim Save_Str(UBound(PERM_Map_Array))
                ReadFile(MapFile_Path, Num_Lines, Save_Str)
                '
                Dim UBnd As Integer = PERM_Src_count
                ' At most PERM_Src_count names are taken, and fewer if the map file is shorter.
                If Num_Lines < UBnd Then
                    UBnd = Num_Lines
                End If
                For ij = 1 To UBnd
                    ' The first blank line ends the names. Any remaining slots keep their numeric
                    ' labels.
                    If Trim(Save_Str(ij)) = "" Then
                        Exit For
                    End If
                    PERM_Map_Array(ij) = Trim(Save_Str(ij))
                Next
                '
            End If
            '
            Number_of_Permutations_Max = CDbl(PERM_Src_count) ^ CDbl(Number_of_Digits)
            '
            Constrained_Count_can_be_Calculated = Not PERM_Option_Sum And (PERM_Option_Sort Or PERM_Option_RevSort Or (Not PERM_Option_SortGroups And Not PERM_Option_RevSortGroups And PERM_Option_Unique))
            '
            If Constrained_Count_can_be_Calculated Then
                ' A constrained count is computed only when Calc_Num_Permutations has a formula
                ' for it: Sum is off, and either sorting is on, or Unique is on without group
                ' sorting.
                Number_of_Permutations_Constrained = Calc_Num_Permutations(PERM_Src_count, Number_of_Digits)
            End If
            '

            PERM_Header = ""
            '
            If Rqmts_Spec_File_Name <> "" Then
                ' The header begins with the name of the setup file, without its directory, when
                ' one is loaded.
                PERM_Header = Path.GetFileName(Rqmts_Spec_File_Name) & "  "
            End If
            '
            PERM_Header &= CStr(PERM_Src_count) & "^" & CStr(Number_of_Digits)
            ' The header lists each active option so that saved or printed output records how it
            ' was produced.
            If Groups_Value > 1 Then
                PERM_Header &= "  GROUPS=" & CStr(Groups_Value)
            End If
            '
            If PERM_Option_Sort Then
                PERM_Header &= "  SORT"
            End If
            '
            If PERM_Option_RevSort Then
                PERM_Header &= "  REV-SORT"
            End If
            '
            If PERM_Option_Unique Then
                PERM_Header &= "  UNIQUE"
            End If
            '
            If PERM_Option_Sum Then
                PERM_Header &= "  SUM=" & txtSumLimit.Text
            End If
            '
            If PERM_Option_Show Then
                If PERM_Option_Start_at_0 Then
                    PERM_Header &= "  START-0"
                End If
                If PERM_Option_Start_at_1 Then
                    PERM_Header &= "  START-1"
                End If
                If PERM_MapNames_and_Map_File_Exists Then
                    ' Mid after InStrRev keeps the text after the last backslash. With no
                    ' backslash, InStrRev returns 0 and the whole path is kept.
                    PERM_Header &= "  MapFile:" & Mid(MapFile_Path, InStrRev(MapFile_Path, "\", -1, CompareMethod.Binary) + 1)
                End If
                If PERM_Numbers_and_Number_File_Exists Then
                    PERM_Header &= "  NumberFile:" & Mid(NumberFile_Path, InStrRev(NumberFile_Path, "\", -1, CompareMethod.Binary) + 1)
                End If
            End If
            '
            PERM_Header &= vbLf & "PERMUTATIONS w/o constraints = " & Format_Double(Number_of_Permutations_Max)
            '
            If Constrained_Count_can_be_Calculated Then
                '
                PERM_Header &= vbLf & "PERMUTATIONS with constraints = " & Format_Double(Number_of_Permutations_Constrained)

            End If
            '
            If PERM_Option_Show Then
                '
                Max_length_of_Perm_string = 0

                ' This finds the longest display string among the source values. The plus-one
                ' value is stored beside it for the generation routines.
                For ij = 1 To PERM_Src_count
                    If Len(PERM_Map_Array(ij)) > Max_length_of_Perm_string Then Max_length_of_Perm_string = Len(PERM_Map_Array(ij))
                Next
                Max_length_of_Perm_string_plus1 = Max_length_of_Perm_string + 1
                '
                txtResult.Text = PERM_Header & vbLf & vbLf & "Working... "
                ' Refresh paints the header and "Working..." before the long generation blocks the
                ' UI thread.
                txtResult.Refresh()
                ' The terminate flag is cleared so that the new run does not stop at once.
                pm_Fall_thru_and_Terminate = False
                ' QPC1 holds the start time, which ProcessingTime later turns into the
                ' elapsed-time line.
                Call QueryPerformanceCounter(QPC1)
                '
                Call Visit_Setup_and_Run(StrBuf_COLL, StrBuf_All)
            Else

                ' With Show off, only the header and its counts are displayed and nothing is
                ' generated.
                txtResult.Text = PERM_Header

            End If
        End If
        '
        txtResult.Focus()
        ' The button returns to green to signal that the run is finished.
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(255, System.Byte), CType(0, System.Byte))
        '
        pm_DoIt_in_process = False
        '
        Exit Sub
' The error path flushes any characters still pending in StrBuf_COLL, so output produced before
' the failure is still displayed or written.
exit_cmdDoIt_Click:
        '
        MsgBox(Err.Description)
        '
        If StrBuf_char_count > 0 Then
            '
            Perm_Byte_Count = Perm_Byte_Count + StrBuf_char_count
            ' Pending text goes to the same destination as normal output, either the memory buffer
            ' or the open output file.
            If Save_to_RAM Then
                StrBuf_All.Append(StrBuf_COLL.ToString)
            Else
                Print(pm_Output_FileNumber, StrBuf_COLL.ToString)
            End If
            '
        End If
        '
        If Save_to_RAM Then
            txtResult.Text = StrBuf_All.ToString
        Else
            ' The output file is closed before it is read back. It is loaded into the box only
            ' when the limit is above 10,000,000 and at most 50,000,000.
            FileClose(pm_Output_FileNumber)
            If Perm_Byte_Limit > 10000000 Then
                If Perm_Byte_Limit <= 50000000 Then
                    txtResult.LoadFile(PERM_Output_File_PathName, RichTextBoxStreamType.PlainText)
                End If
            End If
        End If
        '
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(255, System.Byte), CType(0, System.Byte))

        ' Clearing the guard allows the next click to run even after an error.
        pm_DoIt_in_process = False

    End Sub
    '
    Friend Sub DoEvents_Sub()
        ' This wrapper lets code outside the form pump pending window messages during long work.
        My.Application.DoEvents()
    End Sub
    '
    Private Sub Visit_Setup_and_Run(ByRef StrBuffer As System.Text.StringBuilder, ByRef StrBuf_All As System.Text.StringBuilder)
        ' Errors here show a message prefixed "VSR_Err:" and return to cmdDoIt_Click without
        ' reaching its handler.
        On Error GoTo Exit_Visit_Setup_and_Run
        '
        If Trim(txtPermWidth.Text) = "" Then
            ' A blank width makes the output width equal to the number of source values.
            PERM_Snk_count = PERM_Src_count
        Else
            PERM_Snk_count = CInt(Trim(txtPermWidth.Text))
        End If
        '
        TOTAL_Perms = 0
        '
        StrBuf_char_count = 0
        '
        If Not Save_to_RAM Then
            ' FreeFile returns an unused file number. OpenMode.Output creates the file or
            ' truncates an existing one.
            pm_Output_FileNumber = FreeFile()
            FileOpen(pm_Output_FileNumber, PERM_Output_File_PathName, OpenMode.Output)
        End If
        '
        Call pm_put_line_mgr(StrBuffer, StrBuf_All, PERM_Header)
        Call pm_put_line_mgr(StrBuffer, StrBuf_All, "")
        Me.Focus()
        '
        If PERM_Option_Align Then
            ' One of four generators is chosen from the Align and Sum options. Each one starts at
            ' position 1.
            If PERM_Option_Sum Then
                Call Visit_cps_Align_Sum(StrBuffer, StrBuf_All, 1)
            Else
                Call Visit_cps_Align(StrBuffer, StrBuf_All, 1)
            End If
        Else
            If PERM_Option_Sum Then
                Call Visit_cps_N_Sum(StrBuffer, StrBuf_All, 1)
            Else
                Call Visit_cps_N(StrBuffer, StrBuf_All, 1)
            End If
        End If
        '
        Call pm_put_line_mgr(StrBuffer, StrBuf_All, "")

        ' The note about the saved file appears only for limits above 10,000,000 and at most
        ' 50,000,000, and only when at least one result was produced.
        If Perm_Byte_Limit > 10000000 Then
            If Perm_Byte_Limit <= 50000000 Then
                If TOTAL_Perms > 0 Then
                    Call pm_put_line_mgr(StrBuffer, StrBuf_All, " Results are also saved in file " & PERM_Output_File_PathName & vbCrLf)
                End If
            End If
        End If
        '
        Dim number_of_perms As Double
        '
        If Perm_Byte_Count >= Perm_Byte_Limit Then
            ' Reaching the byte limit means the output was cut short, so the count line shows how
            ' many were produced out of the total. The total is the constrained count when it can
            ' be calculated, otherwise the unconstrained maximum, for example "(1,000 of 3,125)".
            If Constrained_Count_can_be_Calculated Then
                number_of_perms = Number_of_Permutations_Constrained
            Else
                number_of_perms = Number_of_Permutations_Max
            End If
            '
            Call pm_put_line_mgr(StrBuffer, StrBuf_All, " (" & Format_Double(TOTAL_Perms) & " of " & Format_Double(number_of_perms) & ") Permutations/Combinations")
        Else
            Call pm_put_line_mgr(StrBuffer, StrBuf_All, " (" & Format_Double(TOTAL_Perms) & ") Permutations/Combinations")
        End If
        '
        Call pm_put_line_mgr(StrBuffer, StrBuf_All, ProcessingTime(QPC1))
        '
        If StrBuf_char_count > 0 Then

            ' The final flush writes whatever is still held in the line buffer, including the
            ' count and timing lines.
            Perm_Byte_Count = Perm_Byte_Count + StrBuf_char_count
            If Save_to_RAM Then
                StrBuf_All.Append(StrBuffer.ToString)
            Else
                Print(pm_Output_FileNumber, StrBuffer.ToString)
            End If
        End If
        '
        txtResult.Text = "Wait for Data display..."
        ' Refresh shows the wait message while a large result is being placed in the box.
        txtResult.Refresh()
        '
        If Save_to_RAM Then
            txtResult.Text = StrBuf_All.ToString
        Else
            FileClose(pm_Output_FileNumber)
            If Perm_Byte_Limit > 10000000 Then
                If Perm_Byte_Limit <= 50000000 Then
                    ' Output in this size range is loaded from the file into the box, and the
                    ' method returns.
                    txtResult.LoadFile(PERM_Output_File_PathName, RichTextBoxStreamType.PlainText)
                    Exit Sub
                End If
            Else
                If Perm_Byte_Limit <= 50000000 Then
                    ' Limits up to 10,000,000 always pass this test, so such runs return here.
                    Exit Sub
                End If
            End If
            ' Above 50,000,000 the file is not loaded. The box shows only the header, the file
            ' path, the count and the elapsed time.
            Dim Combs As String = ""
            '
            If Perm_Byte_Count >= Perm_Byte_Limit Then
                Combs = " (" & Format_Double(TOTAL_Perms) & " of " & Format_Double(number_of_perms) & ") Permutations/Combinations"
            Else
                Combs = " (" & Format_Double(TOTAL_Perms) & ") Permutations/Combinations"
            End If
            txtResult.Text = PERM_Header & vbLf & vbLf & " Results are saved in file " & PERM_Output_File_PathName & vbLf & vbLf & Combs & vbLf & ProcessingTime(QPC1)
        End If
        '
        Exit Sub
Exit_Visit_Setup_and_Run:
        '
        MsgBox("VSR_Err: " & Err.Description)
        If Not Save_to_RAM Then
            FileClose(pm_Output_FileNumber)
        End If
        '
    End Sub
    '
    Private Function Calc_Num_Permutations(ByRef n As Integer, ByRef w As Integer) As Double
        ' n_w_array is a shared two-dimensional table, and its entries are filled row by row for
        ' the case that applies.
        Dim i, j As Integer
        Dim temp As Double
        '
        temp = 0
        '
        If (PERM_Option_Sort Or PERM_Option_RevSort) And PERM_Option_Unique Then
            '
            For i = 1 To n
                ' For sorted unique output the table becomes Pascal's triangle, with n_w_array(i,
                ' j) equal to C(i, j). Column 1 holds i and the diagonal holds 1.
                n_w_array(i, 1) = i
                n_w_array(i, i) = 1
            Next

            For i = 3 To n
                For j = 2 To i - 1
                    ' Each entry is the sum of two entries in the row above. For example, n=5 and
                    ' w=3 give 10.
                    n_w_array(i, j) = n_w_array(i - 1, j - 1) + n_w_array(i - 1, j)
                Next

            Next

            Calc_Num_Permutations = n_w_array(n, w)
            '
        ElseIf (PERM_Option_Sort Or PERM_Option_RevSort) Then
            '
            For i = 1 To n
                ' For sorted output with repeats, column 1 holds i and row 1 holds 1.
                n_w_array(i, 1) = i
            Next
            For j = 1 To w
                n_w_array(1, j) = 1
            Next
            For i = 2 To n
                For j = 2 To w
                    ' This recurrence counts non-decreasing sequences, giving C(n+w-1, w). For
                    ' example, n=3 and w=2 give n_w_array(3,1)+n_w_array(2,2) = 3+3 = 6.
                    n_w_array(i, j) = n_w_array(i, j - 1) + n_w_array(i - 1, j)
                Next
            Next
            Calc_Num_Permutations = n_w_array(n, w)
            '
        ElseIf PERM_Option_Unique Then
            ' For unique unsorted output the count is the falling product n·(n−1)·…·(n−w+1). For
            ' example, n=5 and w=3 give 60.
            temp = 1
            For i = n To n - w + 1 Step -1
                temp = temp * i
            Next
            Calc_Num_Permutations = temp
        Else

            ' With no constraint every position takes any value. For example, 5^3 gives 125.
            Calc_Num_Permutations = n ^ w
        End If
        '
    End Function
    '
    Private Function Format_Double(ByRef n As Double) As String
        ' Values below 10^15 are shown with digit grouping and no decimals. Larger values fall
        ' back to CStr.
        If n < 1000000000000000.0# Then
            Format_Double = FormatNumber(n, 0)
        Else
            Format_Double = CStr(n)
        End If
    End Function
    '
    Private Function Save_Changes_Query() As Boolean
        ' The function returns True for Cancel, or when a chosen save does not complete, which tells
        ' the caller to abandon its action. Yes saves through mnuSave_Click; No returns False.
        If IsChange_to__Spec_Text_after_Load_or_Save() Then
            ' The form is brought forward so that the prompt appears over it.
            Me.Show()
            Me.Focus()
            Dim Ans As Integer
            If Rqmts_Spec_File_Name <> "" Then
                Ans = MsgBox("Save changes to the Permutation Setup file?", MsgBoxStyle.YesNoCancel, Path.GetFileName(Rqmts_Spec_File_Name))
            Else
                Ans = MsgBox("Save changes to a Permutation Setup file?", MsgBoxStyle.YesNoCancel, " New")
            End If
            ' MsgBox returns 6 for Yes, 7 for No and 2 for Cancel.
            If Ans = 6 Then 'YES
                Call mnuSave_Click(mnuSave, New System.EventArgs())
                If IsChange_to__Spec_Text_after_Load_or_Save() Then
                    Save_Changes_Query = True
                    Exit Function
                End If
            ElseIf Ans = 7 Then
                'Continue With Load No Save
            ElseIf Ans = 2 Then 'CANCEL
                Save_Changes_Query = True
                Exit Function
            End If
        End If
        '
        Save_Changes_Query = False
    End Function
    '
    Private Sub mnuPageSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPageSetup.Click, PageSetupToolStripButton.Click
        '
        PageSetup(PageSetupDialog1, PrintDocument1)
        '
    End Sub
    '
    Private Sub PrintPreviewToolStripButton2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintPreviewToolStripButton2.Click
        '
        PrintPreview(Me.txtResult, Me.PrintPreviewDialog1, Me.PrintDialog1, Me.PrintDocument1)
        '
    End Sub
    ''' <summary>
    ''' The menu command prints the contents of the result box through the shared print routine.
    ''' </summary>
    Private Sub mnuPrintOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintOutput.Click
        '
        PrintTxt(Me.txtResult, Me.PrintDialog1, Me.PrintDocument1)
        '
    End Sub
    '
    Private Sub PrintToolStripButton2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintToolStripButton2.Click
        '
        Me.ToolStrip1.Enabled = False
        ' The toolstrip is disabled while printing, so its buttons cannot start another print or
        ' action until PrintTxt returns.
        PrintTxt(Me.txtResult, Me.PrintDialog1, Me.PrintDocument1)
        Me.ToolStrip1.Enabled = True
        '
    End Sub
    '
    Private Sub txtResult_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResult.MouseUp
        '
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' On a right click, Copy is enabled only when text is selected, before the context
            ' menu appears.
            Me.CopyToolStripMenuItem.Enabled = Me.txtResult.SelectionLength > 0
        End If
        '
    End Sub
    '
    Private Sub CopyToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CopyToolStripMenuItem.Click
        '
        Dim selected_text As String = ""
        '
        If Me.txtResult.SelectionLength > 0 Then
            ' With no selection, the empty default is passed to Set_Clipboard.
            selected_text = Me.txtResult.SelectedText
        End If
        '
        Call Set_Clipboard(selected_text)
        '
    End Sub
    '
    Private Sub SelectAllToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        '
        Me.txtResult.SelectionStart = 0
        ' The selection starts at 0 and covers up to 10,000,000 characters.
        Me.txtResult.SelectionLength = 10000000
        '
    End Sub
    '
    Private Sub ComboBox1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.Click
        '
        Me.ComboBox1.DroppedDown = True

    End Sub
    '
    Private Sub ComboBox1_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.DropDownClosed
        '
        Me.txtResult.Focus()

    End Sub
    '
    Private Sub ComboBox1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        '
        If Me.form_loaded Then
            '
            Dim This_App_Name As String = CStr(Me.ComboBox1.SelectedItem)
            '
            If This_App_Name <> app_list(4) Then
                ' Choosing the entry equal to app_list(4) does nothing. Any other name is passed
                ' to Show_Form, and selection changes are ignored until form_loaded is set.
                Call Show_Form(This_App_Name)
            End If
        End If
        '
    End Sub
    '
    Private Sub txtResult_SelectionChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResult.SelectionChanged
        '
        Me.StatusLabel3.Text = "Ln " & FormatNumber(txtResult.GetLineFromCharIndex(txtResult.SelectionStart) + 1, 0) & "   Col " & CStr(txtResult.SelectionStart - txtResult.GetFirstCharIndexOfCurrentLine() + 1)
        ' The line number is the zero-based line of the caret plus 1. The column is the caret's
        ' offset from the first character of its line plus 1, so a caret at index 12 on a line
        ' starting at 10 shows Col 3.
        Me.CopyToolStripButton.Enabled = Me.txtResult.SelectionLength > 0
        '
    End Sub
    '
    Private Sub mnuRecent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecent1.Click, mnuRecent2.Click, mnuRecent3.Click, mnuRecent4.Click, mnuRecent5.Click, mnuRecent6.Click, mnuRecent7.Click, mnuRecent8.Click, mnuRecent9.Click
        '
        load_file(Mid(eventSender.ToString, 4), True)
        '
    End Sub
    '
End Class

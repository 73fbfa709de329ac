Module Signal_Probe_Record
    ''' <summary>
    ''' Combines every grid row of the same bus as the selected signal into one value at column
    ''' col_number. Rows match on the name text up to the last "(", compared case-insensitively, so
    ''' "Data(0:3)" and "data(4:7)" share the header "data(". Each matching row adds one hex
    ''' character for its own bit range. The record's range, unknown flag and total are only added
    ''' to here, so the record must be reset with Initialize before each call.
    ''' </summary>
    Private Sub Decimal_Total(ByRef Signal_record As Probe_Record, ByVal col_number As Integer, ByRef txtResult_bounded_by_grid() As String)
        Dim p_x, p_y, p As Integer
        Dim col_cnt As Integer
        p_x = InStrRev(Signal_record.Selected_Signal_Name, "(")
        Signal_record.Sel_Group_Name_Hdr = Left$(Signal_record.Selected_Signal_Name, p_x)
        Dim sel_group_string As String = ""
        Dim ck_group_string As String = ""
        Dim ck_Group_Name As String = ""
        Dim ck_Group_Name_Hdr As String = ""
        Dim ck_GroupHex_Lo As Integer
        Dim ck_GroupHex_Hi As Integer
        Dim i As Integer
        Dim p_col As Integer
        Dim x_char As String = ""
        sel_group_string = LCase(Signal_record.Sel_Group_Name_Hdr)
        Dim bnd As Integer = UBound(txtResult_bounded_by_grid, 1)
        For p_y = 0 To bnd
            ' Rows starting with a space are skipped. A signal row must contain a space after its
            ' name, since the name is cut at the first space.
            If Left(txtResult_bounded_by_grid(p_y), 1) <> " " Then
                col_cnt = InStr(txtResult_bounded_by_grid(p_y), " ")
                ck_Group_Name = Left(txtResult_bounded_by_grid(p_y), col_cnt - 1)
                ck_Group_Name_Hdr = LCase(Left(ck_Group_Name, InStrRev(ck_Group_Name, "(")))
                If ck_Group_Name_Hdr = sel_group_string Then
                    p = InStr(ck_Group_Name, ":")
                    Extract_signal_name_Header_and_Range(ck_Group_Name, p, ck_Group_Name_Hdr, ck_GroupHex_Lo, ck_GroupHex_Hi, False)
                    Signal_record.GroupHex_Lo = Minimize(Signal_record.GroupHex_Lo, ck_GroupHex_Lo)
                    Signal_record.GroupHex_Hi = Maximize(Signal_record.GroupHex_Hi, ck_GroupHex_Hi)
                    ' An "x" in any matching row marks the whole group unknown, while the other
                    ' matching rows are still summed.
                    x_char = Mid$(txtResult_bounded_by_grid(p_y), col_number, 1)
                    If LCase(x_char) = "x" Then
                        Signal_record.x_char = True
                    Else
                        ' After the reversal, character i is weighted by BIT_ARRAY(Lo + i - 1). A
                        ' row with range 4:7 therefore reads four characters against BIT_ARRAY(4)
                        ' to BIT_ARRAY(7).
                        ck_group_string = StrReverse(Hex_char_to_Binary(UCase(x_char)))
                        For i = 1 To ck_GroupHex_Hi - ck_GroupHex_Lo + 1
                            p_col = CInt(Mid$(ck_group_string, i, 1))
                            Signal_record.GroupSetUnsignedValue += BIT_ARRAY(i + ck_GroupHex_Lo - 1) * p_col
                        Next i
                    End If
                End If
            End If
        Next p_y
        ' A total at or above BIT_ARRAY of the top bit gets polarity "-", and its signed value is
        ' the total minus BIT_ARRAY(Hi + 1). Any other total keeps polarity "+" and a signed value
        ' equal to the unsigned one.
        If Signal_record.GroupSetUnsignedValue >= BIT_ARRAY(Signal_record.GroupHex_Hi) Then
            Signal_record.GroupSetPolarity = "-"
            Signal_record.GroupSetSignedValue = Signal_record.GroupSetUnsignedValue - BIT_ARRAY(Signal_record.GroupHex_Hi + 1)
        Else
            Signal_record.GroupSetPolarity = "+"
            Signal_record.GroupSetSignedValue = Signal_record.GroupSetUnsignedValue
        End If
    End Sub
    ''' <summary>
    ''' Builds the probe line for the signal at column col_number, whose time step is tic. Outside
    ''' the columns Tic_first_col to Tic_first_col + Out_vector_length - 1, only the name is
    ''' returned.
    ''' </summary>
    Friend Function Signal_Probe_Text(ByRef spec As SpecRecord, ByRef Signal_record As Probe_Record, ByVal col_number As Integer, ByVal tic As Integer, ByVal src_num As Integer, ByRef curr_line_text As String, ByRef txtResult_bounded_by_grid() As String, ByVal is_compare_word As Boolean) As String

        Dim last_col As Integer = spec.Tic_first_col + spec.Out_vector_length - 1
        Dim char_in As String = ""
        Dim glitch_char As String = ""
        With spec
            Dim Local_line As String = " " & Signal_record.Selected_Signal_Name & "   "
            If col_number >= .Tic_first_col And col_number <= last_col Then
                ' A bus is shown as a decimal only when hex expansion is off, the source has
                ' Signal_type 0 and the name holds a ":" range. The line then shows the combined
                ' range from Decimal_Total, with the signed value in brackets only when it is
                ' negative.
                If .Expand_Hex = False And .Source(src_num).Signal_type = 0 And InStr(Signal_record.Selected_Signal_Name, ":") >= 1 Then
                    Decimal_Total(Signal_record, col_number, txtResult_bounded_by_grid)
                    Local_line = " " & Signal_record.Sel_Group_Name_Hdr & CStr(Signal_record.GroupHex_Lo) & ":" & CStr(Signal_record.GroupHex_Hi) & ")    "
                    If Signal_record.x_char = True Then
                        If is_compare_word = True Then
                            Local_line &= "don't care (x)"
                        Else
                            Local_line &= "value unknown (x)"
                        End If
                    Else
                        Local_line &= CStr(Signal_record.GroupSetUnsignedValue)
                        If Signal_record.GroupSetPolarity = "-" Then
                            Local_line &= "  [" & CStr(Signal_record.GroupSetSignedValue) & "]"
                        End If
                    End If
                Else
                    ' More than two changes in the step mark oscillation only while the circuit
                    ' oscillates. Otherwise two or more changes mark a glitch, and fewer changes
                    ' leave glitch_char empty.
                    If .Src_glit(src_num, tic).Change_count > 2 And spec.Circuit_Oscillates = True Then
                        glitch_char = "o"
                    ElseIf .Src_glit(src_num, tic).Change_count >= 2 Then
                        glitch_char = "g"
                    End If
                    Dim lev_save As Integer = Int_to_Level(spec, .Source(src_num).Vector(tic), glitch_char)
                    char_in = Level_to_String(lev_save)
                    ' Letters not listed here are shown as Level_to_String returned them.
                    Select Case LCase(char_in)
                        Case "x"
                            If is_compare_word = True Then
                                char_in = "don't care(x)"
                            Else
                                char_in = "unknown(0 or 1)"
                            End If
                        Case "r"
                            char_in = "rising(0-1)"
                        Case "f"
                            char_in = "falling(1-0)"
                        Case "h"
                            char_in = "spike-high(0-1-0)"
                        Case "l"
                            char_in = "spike-low(1-0-1)"
                        Case "u"
                            char_in = "spike-unknown(0-1-0 or 1-0-1)"
                        Case "~"
                            char_in = "oscillation(0-1-0-1 or 1-0-1-0)"
                    End Select
                    Local_line &= char_in & " "
                End If
            End If
            Signal_Probe_Text = Local_line
        End With
    End Function
    ''' <summary>
    ''' Holds the selected signal name and the bus range, unknown flag and totals that Decimal_Total
    ''' builds for it.
    ''' </summary>
    Friend Structure Probe_Record
        Dim Selected_Signal_Name As String
        Dim Sel_Group_Name_Hdr As String
        Dim GroupHex_Lo As Integer
        Dim GroupHex_Hi As Integer
        Dim GroupSetPolarity As String
        Dim GroupSetUnsignedValue As Integer
        Dim GroupSetSignedValue As Integer
        Dim x_char As Boolean
        Friend Sub Initialize()
            Selected_Signal_Name = ""
            Sel_Group_Name_Hdr = ""
            ' Lo starts at 50 and Hi at 0, the values Decimal_Total widens from with each matching
            ' row's range.
            GroupHex_Lo = 50
            GroupHex_Hi = 0
            GroupSetPolarity = ""
            GroupSetUnsignedValue = 0
            GroupSetSignedValue = 0
            x_char = False
        End Sub
    End Structure
End Module

#Region "Imports"
#End Region

''' <summary>
''' Turns command-line style tokens into fields of the SpecRecord: single-letter switches after "/"
''' or "-", one input file name, and the waveform option slot derived from them.
''' </summary>
Module Args


#Region "Routines for Reading Commandline Arguments"

    Private Const SW_dev_Title As String = " Logic Design - Control Options"
    Private Const SW_dev_Help_1 As String = ""
    ''' <summary>
    ''' Help text shown when an unknown "/" letter or a "?" token is met; both cases then raise
    ''' error 2100 to stop processing.
    ''' </summary>
    Private Const SW_dev_Help_2 As String = _
    "/p  View_Input_Signals" & vbNewLine & _
    "/s  Solution_SIMPLE_SW*" & vbNewLine & _
    "/w  Waveform[0123]" & vbNewLine & _
    " ?  Help" & vbNewLine & _
    " * SYN Only" & _
    vbNewLine & vbNewLine & _
    "  NETLIST rules:" & vbNewLine & _
    "    -f : Parts in Ckt_Permute_order: buf,inv,dff,dff_c,dff_cp,and..and10,or,xor,xnor,nand,nor  " & vbNewLine & _
    "         Within a Part group, netlist #'s must be in order; if inv, use input# for order" & vbNewLine & _
    "    -sv : for NETLIST also need -f"

    ''' <summary>
    ''' Every character after the leading "/" is its own switch, so "/pw2" traces as 'p' (view input
    ''' signals), 'w' (waveform switch), then '2', which follows a 'w' and lies in 0..3, so
    ''' Waveform_print_mode becomes 2; a digit not right after 'w', or above 3, is silently ignored.
    ''' </summary>
    Private Sub CHECK_SWITCHES_SLASH(ByRef spec As SpecRecord,
                                    ByRef argN As String)
        Dim i_char As String
        Dim ii, j As Integer
        j = Len(argN)
        For ii = 2 To j
            i_char = LCase(Mid(argN, ii, 1))
            If IsNumeric(i_char) Then
                If LCase(Mid(argN, ii - 1, 1)) = "w" And CInt(i_char) >= 0 And CInt(i_char) <= 3 Then spec.Waveform_print_mode = CInt(i_char)
            Else
                Select Case i_char
                    Case "p"
                        spec.View_Input_Signals = True
                    Case "s"
                        ' Selects Option_ON slot 5 and clears slots 4, 6 and 7, so only one of the
                        ' four stays on.
                        spec.Option_ON(04) = False : spec.Option_ON(05) = True : spec.Option_ON(06) = False : spec.Option_ON(07) = False
                    Case "w"
                        spec.Waveform_CmdLine_SW = True
                    Case Else
                        MsgBox(SW_dev_Help_2, , SW_dev_Title)
                        Err.Raise(2100)
                End Select
            End If
        Next ii
    End Sub

    Private Sub CHECK_SWITCHES_MINUS_U(ByRef spec As SpecRecord,
                                    ByRef argN As String)

    End Sub

    ''' <summary>
    ''' Acts only when the app is SIM; for any other app every character is skipped, and a SIM
    ''' letter other than "e" or "h" is ignored.
    ''' </summary>
    Private Sub CHECK_SWITCHES_MINUS(ByRef spec As SpecRecord,
                                    ByRef argN As String)
        Dim i_char As String
        Dim ii, j As Integer
        Dim fceu As Boolean = False

        j = Len(argN)
        For ii = 2 To j
            i_char = LCase(Mid(argN, ii, 1))
            ' fceu marks that the previous character was "e", so the next character is taken as
            ' its argument: "-e3h" sets Circuit_Zoom_Count to 3, then Expand_Hex; in "-eh" the "h"
            ' is consumed as the argument of "e" and sets nothing.
            If spec.app = apptool.SIM And i_char = "e" Then
                fceu = True
            Else
                If fceu Then
                    fceu = False
                    If IsNumeric(i_char) Then spec.Circuit_Zoom_Count = CInt(i_char)
                Else
                    If spec.app = apptool.SIM And i_char = "h" Then
                        spec.Expand_Hex = True
                    End If
                End If
            End If
        Next ii

    End Sub

    ''' <summary>
    ''' Arguments come from the process command line when Command_Line_App is set, otherwise from a
    ''' first input line that begins with a quote followed by "-", "/" or "?"; they are split into
    ''' tokens, and each token is handled as a switch, a help request or the single input file name.
    ''' </summary>
    Friend Sub Parse_Command_Line(ByRef spec As SpecRecord,
                                  ByRef buff As BufferRecord)


        Dim i_arg, n As Integer, ii As Integer = -1, narg As Integer
        Dim ch_arg As String, vb_args() As String
        Dim sim_arguments As String = "", idev_cmd_line As Integer

        If Command_Line_App Then
            sim_arguments = VB_Command_Args
            ' When the command starts with "sim" or "syn", the first three characters of the
            ' argument string are dropped before tokenizing.
            If LCase(Left(Command, 3)) = "sim" Or LCase(Left(Command, 3)) = "syn" Then
                sim_arguments = Mid(sim_arguments, 4)
            End If
        Else
            Dim cmd_line_args As String = ""
            If Left(spec.in_str, 2) = "'-" Or Left(spec.in_str, 2) = "'/" Or Left(spec.in_str, 2) = "'?" Then
                Dim first_line As String
                first_line = SYN_Get_word.GET_NEXT_LINE(spec, False, False, False)
                ' Drops the leading quote character, so a first line "'-e2 in.txt" yields "-e2
                ' in.txt".
                cmd_line_args = Trim(Mid(first_line, 2, Len(first_line) - 1))
            End If
            sim_arguments = Trim(cmd_line_args)
        End If

        ' Token slots are indices 0 to 50; narg holds the last used index, so -1 means no tokens.
        ReDim vb_args(50)
        narg = -1

        If sim_arguments <> "" Then

            narg = -1
            Do
                sim_arguments = Trim(sim_arguments)
                idev_cmd_line = InStr(sim_arguments, " ")
                ' A token that opens with a double quote runs to the next double quote, keeping
                ' its spaces; with no closing quote the routine returns before any switch is
                ' applied.
                If Left(sim_arguments, 1) = """" Then
                    n = InStr(2, sim_arguments, """")
                    If n > 0 Then
                        narg += 1
                        vb_args(narg) = Mid(sim_arguments, 2, n - 2)
                        sim_arguments = Mid(sim_arguments, n + 1)
                        If sim_arguments <> "" Then Continue Do
                        Exit Do
                    Else
                        MsgBox("Mismatched number of quote characters")
                        Exit Sub
                    End If
                End If
                ' The string was just trimmed, so a space is never at position 1; "-e3 in.txt"
                ' yields "-e3", and then "in.txt" is taken whole as the last token.
                If idev_cmd_line > 1 Then
                    narg += 1
                    vb_args(narg) = Left(sim_arguments, idev_cmd_line - 1)
                    sim_arguments = Mid(sim_arguments, idev_cmd_line + 1)
                Else
                    narg += 1
                    vb_args(narg) = sim_arguments
                    Exit Do
                End If
            Loop

            For i_arg = 0 To narg
                ch_arg = vb_args(i_arg)

                If Left(ch_arg, 1) = "?" Then
                    MsgBox(SW_dev_Help_2, , SW_dev_Title)
                    Err.Raise(2100)
                ElseIf (Left(ch_arg, 1) = "/") And Len(Dir(ch_arg)) = 0 Then
                    If Len(ch_arg) > 1 Then CHECK_SWITCHES_SLASH(spec, ch_arg)
                ElseIf (Left(ch_arg, 1) = "-") Then
                    If Len(ch_arg) > 1 Then
                        ' For the SYN app a "-u" token goes to its own handler instead of the
                        ' general "-" handler.
                        If spec.app = apptool.SYN And LCase(Mid(ch_arg, 2, 1)) = "u" Then
                            CHECK_SWITCHES_MINUS_U(spec, ch_arg)
                        Else
                            CHECK_SWITCHES_MINUS(spec, ch_arg)
                        End If
                    End If
                Else
                    ' ii records the index of the first bare token; any later bare token is
                    ' treated as a second file name and raises 2100. A missing file only shows a
                    ' message, and parsing continues.
                    If ii = -1 Then
                        ii = i_arg
                        If Len(Dir(ch_arg)) = 0 Then
                            MsgBox("ERROR: file " & ch_arg & " does not exist")
                        Else
                            If Command_Line_App Then sy_put_line_mgr(buff, "file " & ch_arg)
                            Dim stat As Integer
                            ' ReadFile fills f_records from index 1 and returns the line count in
                            ' stat; tabs become spaces, and the joined text replaces spec.in_str
                            ' as the input to solve.
                            Dim f_records(1001) As String
                            Call ReadFile(ch_arg, stat, f_records)
                            Dim tmp_txt As String = ""
                            For n = 1 To stat
                                tmp_txt &= (Replace(f_records(n), vbTab, " ") & vbNewLine)
                            Next
                            spec.in_str = tmp_txt
                        End If
                    Else
                        MsgBox(" syntax error or multiple file names")
                        Err.Raise(2100, "syntax error or multiple file names", "Close_and_Quit")
                    End If
                End If
            Next
        End If

        ' When the condition holds, Option_ON slots 8 to 11 act as one choice: all four are
        ' cleared, and then slot 8 + Waveform_print_mode is set, so mode 2 turns on Option_ON(10).
        If spec.Waveform_CmdLine_SW Or
            (Not spec.View_Input_Signals And spec.Timing_Format >= 0 And spec.Timing_Format <= 3) Or
            (spec.View_Input_Signals And spec.Timing_Format >= 1 And spec.Timing_Format <= 3) Then
            spec.Option_ON(8) = False : spec.Option_ON(9) = False : spec.Option_ON(10) = False : spec.Option_ON(11) = False
            spec.Option_ON(8 + spec.Waveform_print_mode) = True
        End If
    End Sub


#End Region

End Module

Option Strict On
Option Explicit On
Imports SSolver.BlockRecord_h
''' <summary>
''' Builds fixed-width text pictures of circuit parts and stores them row by row in Symbol, indexed
''' by each part's Primitive number. Initialize_Symbol_Array first picks the border glyphs for
''' console or window output. It then fills one reused BlockRecord per part and hands it to
''' Load_Symbol. Load_Symbol reads the space-separated pin lists and the block name, trims long
''' names and sizes the box. It writes the height, the borders, the pin rows and the name rows into
''' that Primitive's row of Symbol. The glyph fields are shared state, so they must be set before
''' any Load_Symbol call.
''' </summary>
Friend Module SYN_Symbols
    ''' <summary>
    ''' The row is the Primitive. Column 0 holds the height as text, column 1 the top border,
    ''' columns 2 to height-1 the pin and name rows, and column height the bottom border. A part's
    ''' height therefore may not exceed 54, and its Primitive may not exceed 98.
    ''' </summary>
    Friend Symbol(98, 54) As String
    ''' <summary>
    ''' Border glyphs shared by every symbol: the vertical side, the four corners, the horizontal
    ''' run, and VX, the left side drawn beside an inverted input.
    ''' </summary>
    Friend VE, RU, LL, VX, HO, RL, LU As String

    ''' <summary>
    ''' Overwrites columns 0 to height of the row for block.Primitive; columns past the bottom
    ''' border keep whatever they held before.
    ''' </summary>
    Friend Sub Load_Symbol(ByRef block As BlockRecord)
        Dim i, k As Integer
        Dim temp As String
        Dim type As Integer
        Dim downleft, symbol_width, symbol_height As Integer

        Dim str1, str2, temp4, jam As String
        Dim lines, subp, lng As Integer
        Dim l3, l4 As Integer
        Dim max_len, pad, ex As Integer
        type = block.Primitive
        symbol_width = 0
        symbol_height = 0
        ' Split on spaces gives one element per pin; an empty list gives a single empty element,
        ' which the depth code below counts as no pins.
        Dim in_name() As String = Split(block.Input_names)
        Dim in_mark(UBound(in_name)) As Boolean
        Dim out_name() As String = Split(block.Output_names)

        ' A leading -, / or ! marks an inverted input: the mark is removed and recorded, so the
        ' row is drawn with VX instead. Output names are not scanned, so -Q is printed as written.
        For i = 0 To UBound(in_name)
            in_mark(i) = False
            temp = Left(in_name(i), 1)
            If temp = "-" Or temp = "/" Or temp = "!" Then
                in_name(i) = Mid(in_name(i), 2)
                in_mark(i) = True
            End If
        Next
        ' lines serves as the last index both arrays share; rows up to it hold an input and an
        ' output side by side.
        lines = Minimize(UBound(in_name), UBound(out_name))
        max_len = 32
        For i = 0 To lines
            ' lng is how far the pair overshoots 32 characters. If both names exceed 16, each is
            ' cut to 16; otherwise only the longer is cut by lng. For example, 21 and 15 give lng
            ' 4, and the input is cut to 17, leaving exactly 32.
            lng = Len(in_name(i)) + Len(out_name(i)) - max_len
            If lng > 0 Then
                If Len(in_name(i)) > max_len \ 2 And Len(out_name(i)) > max_len \ 2 Then
                    in_name(i) = Left(in_name(i), max_len \ 2)
                    out_name(i) = Left(out_name(i), max_len \ 2)
                ElseIf Len(in_name(i)) > Len(out_name(i)) Then
                    in_name(i) = Left(in_name(i), Len(in_name(i)) - lng)
                Else
                    out_name(i) = Left(out_name(i), Len(out_name(i)) - lng)
                End If
            End If
        Next
        ' Rows with a name on only one side are capped at 32 on their own.
        If UBound(in_name) > UBound(out_name) Then
            For i = lines + 1 To UBound(in_name)
                If Len(in_name(i)) > max_len Then
                    in_name(i) = Left(in_name(i), max_len)
                End If
            Next
        ElseIf UBound(out_name) > UBound(in_name) Then
            For i = lines + 1 To UBound(out_name)
                If Len(out_name(i)) > max_len Then
                    out_name(i) = Left(out_name(i), max_len)
                End If
            Next
        End If
        ' The block name splits at the first underscore into two centred lines, so LS138_decoder
        ' becomes LS138 above decoder; l3 ends as the longer of the two.
        str1 = block.Block_name
        subp = InStr(str1, "_")
        str2 = str1
        jam = ""
        If subp >= 1 Then
            str2 = Left(str1, subp - 1)
            jam = Mid(str1, subp + 1)
        End If
        l3 = Len(str2)
        l4 = Len(jam)
        l3 = Maximize(l3, l4)

        ' With no pins, the width is the name plus two sides, e.g. osc2 gives 6. Otherwise it is
        ' the widest of three things: a shared row (both names, one space, two sides), a one-sided
        ' row plus a space, or the name plus a space each side. downleft starts at 0, the Integer
        ' default.
        If in_name(0) = "" And out_name(0) = "" Then
            downleft = l3 + 2
        Else
            For i = 0 To lines
                k = Len(in_name(i)) + 1 + Len(out_name(i)) + 2
                downleft = Maximize(downleft, k)
            Next
            For i = 0 To UBound(in_name)
                k = Len(in_name(i)) + 2 + 1
                downleft = Maximize(downleft, k)
            Next
            For i = 0 To UBound(out_name)
                k = Len(out_name(i)) + 2 + 1
                downleft = Maximize(downleft, k)
            Next
            k = l3 + 2 + 2
            downleft = Maximize(downleft, k)
        End If
        symbol_width = downleft
        ' Horizontal run between the corners, used for both the top and the bottom border.
        temp4 = New String(CChar(HO), symbol_width - 2)
        Dim depth_inputs, depth_outputs, maxdepth, equ As Integer
        ' Each side's row count is UBound+1, except that a lone empty name counts as zero rows.
        depth_inputs = UBound(in_name)
        depth_outputs = UBound(out_name)
        If in_name(0) <> "" Then
            depth_inputs = depth_inputs + 1
        End If
        If out_name(0) <> "" Then
            depth_outputs = depth_outputs + 1
        End If
        maxdepth = Maximize(depth_inputs, depth_outputs)
        equ = 0
        If str2 <> "" Or jam <> "" Then
            If jam = "" Then
                equ = 1
            Else
                equ = 2
            End If
        End If
        ' The height is two border rows, plus the taller pin column, plus one or two name rows.
        ' LS138_decoder has 8 outputs and a two-part name, giving 2+8+2 = 12, so its bottom border
        ' lands in column 12.
        symbol_height = 2 + maxdepth + equ
        Symbol(type, 0) = CStr(symbol_height)
        Symbol(type, 1) = LU & temp4 & RU
        Dim innam, outnam, temp3, markx As String
        innam = ""
        outnam = ""
        temp3 = ""
        markx = ""
        ' Row i+2 pairs input i, left-aligned, with output i, right-aligned. pad is at least 1
        ' because the width allowed one space between them. Inputs past the last output get an
        ' empty right name.
        For i = 0 To UBound(in_name)
            innam = in_name(i)
            markx = VE
            If in_mark(i) = True Then
                markx = VX
            End If
            If UBound(out_name) >= i Then
                outnam = out_name(i)
            Else
                outnam = ""
            End If
            pad = symbol_width - 2 - Len(innam) - Len(outnam)
            temp3 = innam & Space(pad) & outnam
            Symbol(type, i + 2) = markx & temp3 & VE
        Next i
        ' Outputs past the last input fill the remaining pin rows, pushed to the right side; this
        ' loop runs zero times when there are at least as many inputs.
        For i = UBound(in_name) + 1 To UBound(out_name)
            outnam = out_name(i)
            pad = symbol_width - 2 - Len(outnam)
            Symbol(type, i + 2) = VE & Space(pad) & outnam & VE
        Next i
        ' Names are centred in the inner width, with any odd space going right: in inner width 9,
        ' decoder gets 1 space each side and LS138 gets 2. They take the last rows above the
        ' bottom border, below the pin rows.
        If str2 <> "" Or jam <> "" Then
            If jam = "" Then
                ex = (symbol_width - 2 - Len(str2)) \ 2
                k = symbol_width - 2 - Len(str2) - ex
                Symbol(type, symbol_height - 1) = VE & Space(ex) & str2 & Space(k) & VE
            Else
                ex = (symbol_width - 2 - Len(str2)) \ 2
                k = symbol_width - 2 - Len(str2) - ex
                Symbol(type, symbol_height - 2) = VE & Space(ex) & str2 & Space(k) & VE
                ex = (symbol_width - 2 - Len(jam)) \ 2
                k = symbol_width - 2 - Len(jam) - ex
                Symbol(type, symbol_height - 1) = VE & Space(ex) & jam & Space(k) & VE
            End If
        End If
        Symbol(type, symbol_height) = LL & temp4 & RL
    End Sub
    ''' <summary>
    ''' Sets the glyphs first, since Load_Symbol writes them into every row, then builds the parts
    ''' this module knows.
    ''' </summary>
    Friend Sub Initialize_Symbol_Array()

        ' In console mode the glyphs come from Chr, which maps each code through the current ANSI
        ' code page; otherwise the Unicode box characters are used directly.
        If Command_Line_App Then
            VE = Chr(179)
            RU = Chr(191) ' "┐"
            LL = Chr(192) '"└"
            VX = Chr(195) '"├"
            HO = Chr(196) '"─"
            RL = Chr(217) '"┘"
            LU = Chr(218) '"┌"
        Else
            VE = "│"
            RU = "┐" ' "┐"
            LL = "└" '"└"
            VX = "├" '"├"
            HO = "─" '"─"
            RL = "┘" '"┘"
            LU = "┌" '"┌"
        End If
        ' One record is reused for every part, so each field carries over until it is reassigned.
        ' The gates set only Primitive and Block_name, so they draw with whatever pin names
        ' Initialize left.
        Dim temp As New BlockRecord
        temp.Initialize()
        temp.Primitive = 2
        temp.Block_name = "buf"
        Load_Symbol(temp)
        temp.Primitive = 3
        temp.Block_name = "inv"
        Load_Symbol(temp)
        temp.Primitive = 4
        temp.Block_name = "and"
        Load_Symbol(temp)
        temp.Primitive = 5
        temp.Block_name = "or"
        Load_Symbol(temp)
        temp.Primitive = 6
        temp.Block_name = "xor"
        Load_Symbol(temp)
        temp.Primitive = 7
        temp.Block_name = "nand"
        Load_Symbol(temp)
        temp.Primitive = 8
        temp.Block_name = "nor"
        Load_Symbol(temp)
        temp.Primitive = 9
        temp.Block_name = "xnor"
        Load_Symbol(temp)
        ' The flip-flops clear Block_name, so their boxes hold pins only; -clr and -pre are drawn
        ' as inverted inputs.
        temp.Primitive = 10
        temp.Block_name = ""
        temp.Input_names = "D >"
        temp.Output_names = "Q"
        Load_Symbol(temp)
        temp.Primitive = 11
        temp.Block_name = ""
        temp.Input_names = "D > -clr"
        temp.Output_names = "Q"
        Load_Symbol(temp)
        temp.Primitive = 12
        temp.Block_name = ""
        temp.Input_names = "D > -clr -pre"
        temp.Output_names = "Q"
        Load_Symbol(temp)
        ' The oscillators clear both pin lists, so the box is just the name, two sides wide.
        temp.Primitive = 14
        temp.Block_name = "osc2"
        temp.Input_names = ""
        temp.Output_names = ""
        Load_Symbol(temp)

        temp.Primitive = 15
        temp.Block_name = "osc4"
        temp.Input_names = ""
        temp.Output_names = ""
        Load_Symbol(temp)

        temp.Primitive = 16
        temp.Block_name = "osc6"
        temp.Input_names = ""
        temp.Output_names = ""
        Load_Symbol(temp)

        temp.Primitive = 17
        temp.Block_name = "osc8"
        temp.Input_names = ""
        temp.Output_names = ""
        Load_Symbol(temp)
        temp.Primitive = 18
        temp.Block_name = "rom"
        temp.Input_names = "-G A0 A1 A2 A3 A4 A5 A6 A7"
        temp.Output_names = "Q"
        Load_Symbol(temp)
        temp.Primitive = 19
        temp.Block_name = "ram"
        temp.Input_names = "-G A0 A1 A2 A3 A4 A5 A6 A7 D -wr"
        temp.Output_names = "Q"
        Load_Symbol(temp)
        temp.Primitive = 20
        temp.Block_name = "alu"
        temp.Input_names = "A0 A1 A2 A3 A4 A5 A6 A7 B0 B1 B2 B3 B4 B5 B6 B7 S0 S1 S2 S3"
        temp.Output_names = "F"
        Load_Symbol(temp)
        temp.Primitive = 21
        temp.Block_name = "ROM4"
        temp.Input_names = "-G A0 A1 A2 A3 A4 A5 A6 A7"
        temp.Output_names = "Q0 Q1 Q2 Q3"
        Load_Symbol(temp)
        temp.Primitive = 22
        temp.Block_name = "RAM4"
        temp.Input_names = "-G A0 A1 A2 A3 A4 A5 A6 A7 D0 D1 D2 D3 -wr"
        temp.Output_names = "Q0 Q1 Q2 Q3"
        Load_Symbol(temp)
        ' -Q in the output list keeps its dash, since only inputs are stripped.
        temp.Primitive = 23
        temp.Block_name = ""
        temp.Input_names = "J > K -clr -pre"
        temp.Output_names = "Q -Q"
        Load_Symbol(temp)
        temp.Primitive = 24
        temp.Block_name = "LS74"
        temp.Input_names = "D > -clr -pre"
        temp.Output_names = "Q -Q"
        Load_Symbol(temp)
        ' From here the block names contain an underscore, so each box shows the chip number above
        ' its function.
        temp.Primitive = 25
        temp.Block_name = "LS138_decoder"
        temp.Input_names = "G1 -G2A -G2B A B C"
        temp.Output_names = "-Y0 -Y1 -Y2 -Y3 -Y4 -Y5 -Y6 -Y7"
        Load_Symbol(temp)
        temp.Primitive = 26
        temp.Block_name = "LS148_encoder"
        temp.Input_names = "-EI -0 -1 -2 -3 -4 -5 -6 -7"
        temp.Output_names = "-EO -GS -A0 -A1 -A2"
        Load_Symbol(temp)
        temp.Primitive = 27
        temp.Block_name = "LS151_8:1 mux"
        temp.Input_names = "-G A B C D0 D1 D2 D3 D4 D5 D6 D7"
        temp.Output_names = "Y -Y"
        Load_Symbol(temp)
        temp.Primitive = 28
        temp.Block_name = "LS153_4:1 mux"
        temp.Input_names = "-1G -2G A B 1D0 1D1 1D2 1D3 2D0 2D1 2D2 2D3"
        temp.Output_names = "1Y 2Y"
        Load_Symbol(temp)
        temp.Primitive = 29
        temp.Block_name = "LS157_2:1 mux"
        temp.Input_names = "-G A 1D0 1D1 2D0 2D1 3D0 3D1 4D0 4D1"
        temp.Output_names = "1Y 2Y 3Y 4Y"
        Load_Symbol(temp)
        temp.Primitive = 30
        temp.Block_name = "LS163_counter"
        temp.Input_names = "D0 D1 D2 D3 ENT ENP -load > -clr"
        temp.Output_names = "Q0 Q1 Q2 Q3 RC"
        Load_Symbol(temp)
        temp.Primitive = 31
        temp.Block_name = "LS164_shift"
        temp.Input_names = "SIa SIb > -clr"
        temp.Output_names = "Q0 Q1 Q2 Q3 Q4 Q5 Q6 Q7"
        Load_Symbol(temp)

        temp.Primitive = 32
        temp.Block_name = "LS181_ALU"
        temp.Input_names = "A0 A1 A2 A3 B0 B1 B2 B3 S0 S1 S2 S3 Mode -Ci"
        ' /Co keeps its slash on the output side, while /-style marks on inputs would be stripped.
        temp.Output_names = "F0 F1 F2 F3 A=B X Y /Co"
        Load_Symbol(temp)

        temp.Primitive = 33
        temp.Block_name = "LS193_up-dn"
        temp.Input_names = "D0 D1 D2 D3 >up >dn -load clr"
        temp.Output_names = "Q0 Q1 Q2 Q3 /Co /Bo"
        Load_Symbol(temp)

        temp.Primitive = 34
        temp.Block_name = "LS194_USR"
        temp.Input_names = "D0 D1 D2 D3 SRsi SLsi S0 S1 > -clr"
        temp.Output_names = "Q0 Q1 Q2 Q3"
        Load_Symbol(temp)

        temp.Primitive = 35
        temp.Block_name = "LS273_reg"
        temp.Input_names = "D0 D1 D2 D3 D4 D5 D6 D7 > -clr"
        temp.Output_names = "Q0 Q1 Q2 Q3 Q4 Q5 Q6 Q7"
        Load_Symbol(temp)

        ' The name sets the width here, 9 + 4 = 13, and the 20 inputs set the height to 2+20+2 =
        ' 24.
        temp.Primitive = 36
        temp.Block_name = "ALU8_8-Bit ALU"
        temp.Input_names = "A0 A1 A2 A3 A4 A5 A6 A7 B0 B1 B2 B3 B4 B5 B6 B7 S0 S1 S2 S3"
        temp.Output_names = "F0 F1 F2 F3 F4 F5 F6 F7 Z OVF"
        Load_Symbol(temp)

    End Sub
End Module

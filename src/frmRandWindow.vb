' Generates lists of random numbers for the Random Generator window. cmdDoIt_Click checks the
' three input boxes, builds each number digit by digit from Rand_Digits into one StringBuilder,
' and shows the list with the elapsed time. Load seeds Rnd, fills the tool switcher combo and
' starts Timer1, and sets form_loaded last so the combo handler acts only after setup.
Option Strict Off
Option Explicit On

''' <summary>
''' The Random Generator tool window: Go lists Count random numbers of "Number of Digits" digits
''' in the chosen base (2 to 36, digits 0-9 then A-Z).
''' </summary>
Partial Friend Class frmRandWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The digit value is its position in this string, so a base b uses only the first b
    ''' characters.
    ''' </summary>
    Private Const Rand_Digits As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    Private Sub frmRandWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Seeds Rnd from the system timer, so each session produces a different sequence.
        Randomize()

        ' fill the combo box
        Dim str_ComboItems() As String = New String() {"Boolean Minimizer", "Logic Designer - Draw", "Logic Designer - Auto", "Logic Simulator", "Permutation Generator"}
        ComboBox1.Items.AddRange(CType(str_ComboItems, Object()))

        ' Half the session size, so a value of 20 gives a 10-point font; a fixed-width face keeps
        ' the columns aligned.
        txtResult.Font = New System.Drawing.Font("Courier New", CSng(Font_Size_SessionFixed / 2), FontStyle.Regular)
        txtResult.Text = "Click " & Chr(34) & "Go" & Chr(34) & " to list the random numbers"

        Timer1.Enabled = True
        form_loaded = True
    End Sub

    Private Sub frmRandWindow_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call SubMain.Save_Config()
    End Sub

    Private Sub cmdDoIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDoIt.Click
        Dim Count, Base_Number, Number_of_Digits, i, j As Integer
        Dim StrBuf_All As New System.Text.StringBuilder("", 10000)

        ' Marks the start time that ProcessingTime measures from in the last line of the result.
        QueryPerformanceCounter(QPC1)
        Str_Config(1) = "RAND"
        SubMain.Save_Config()

        txtResult.Text = ""
        ' AndAlso stops at IsNumeric, so text such as "abc" never reaches CLng. Every failed check
        ' adds its own line, so all errors show together.
        If Not (IsNumeric(txtCount.Text) AndAlso CLng(txtCount.Text) >= 1 AndAlso CLng(txtCount.Text) <= 100000) Then
            txtResult.Text = txtResult.Text & " ""Count"" must be from 1 to 100000" & vbLf
        End If
        If Not (IsNumeric(txtRandBase.Text) AndAlso CInt(txtRandBase.Text) >= 2 AndAlso CInt(txtRandBase.Text) <= 36) Then
            txtResult.Text = txtResult.Text & " ""Base Number"" must be from 2 to 36" & vbLf
        End If
        If Not (IsNumeric(txtRandWidth.Text) AndAlso CInt(txtRandWidth.Text) >= 1) Then
            txtResult.Text = txtResult.Text & " ""Number of Digits"" must be greater than 0" & vbLf
        End If
        If txtResult.Text <> "" Then Exit Sub

        Count = CInt(txtCount.Text) : Base_Number = CInt(txtRandBase.Text) : Number_of_Digits = CInt(txtRandWidth.Text)

        StrBuf_All.Append(CStr(Count) & " random numbers  base " & CStr(Base_Number) & "  width " & CStr(Number_of_Digits) & vbLf & vbLf)
        For i = 1 To Count
            For j = 1 To Number_of_Digits
                ' Int(Rnd() * Base_Number) is 0 to Base_Number - 1, and the +1 makes it a 1-based
                ' Mid position. In base 16, Rnd 0.7 gives 11 + 1 = 12, which selects "B".
                StrBuf_All.Append(Mid(Rand_Digits, Int(Rnd() * Base_Number) + 1, 1))
            Next j
            StrBuf_All.Append(vbLf)
        Next i
        StrBuf_All.Append(vbLf & " (" & CStr(Count) & ") Random Numbers" & vbLf & ProcessingTime(QPC1))

        txtResult.Text = StrBuf_All.ToString
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick puts this tool's name back in the combo box.
        ComboBox1.Text = app_list(5)

        rd_Timer1_count = rd_Timer1_count + 1
        ' The startup form closes on the fifth tick.
        If rd_Timer1_count = 5 Then
            FormStartup.Close()
        End If
    End Sub

    Private Sub ComboBox1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.Click
        ComboBox1.DroppedDown = True
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If form_loaded Then
            Dim This_App_Name As String = CStr(ComboBox1.SelectedItem)
            ' Choosing this tool's own entry does nothing, and any other entry opens that tool.
            If This_App_Name <> app_list(5) Then
                Call Show_Form(This_App_Name)
            End If
        End If
    End Sub

    Private Sub mnuRandHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRandHelp.Click
        Call SS_Open_Help("doc_RAND.html", RAND_Help_PathName)
    End Sub
End Class

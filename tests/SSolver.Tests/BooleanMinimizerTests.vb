' Runs the Boolean window's Go job in this process and checks the text it writes to the output
' file. Go prepares the program's paths and globals, sets the window's checkboxes and operator
' format from its option strings, calls the private click handler and reads the result back, and
' most tests then look for fragments of that text. Tests that meet a modal dialog arm On_Dialog's
' polling timer before the call that opens it, because that call does not return until the dialog
' closes. The window that Go drives is the shared default instance, so its state carries from one
' test to the next.
Imports System.Reflection

''' <summary>
''' Boolean Minimizer: the Go job (cmdDoIt) with its output options, run in this process on a copy
''' of the shipped program folder, with espresso.exe there as the build step put it. The paths are
''' set with "/" because the test host runs without MONO_IOMAP; the collection keeps other tests
''' that set the program's globals from running at the same time.
''' </summary>
<Collection("SSolver globals")>
Public Class BooleanMinimizerTests
    ''' <summary>Sets what SS_Main sets for the window: paths under a new install, whose bin folder
    ''' it returns.</summary>
    Private Shared Function Set_Up_Paths() As String
        ' Temp is created first because all three work files set below are placed in it.
        Dim bin As String = Path.Combine(New_Install(), "SSolver", "bin")
        Directory.CreateDirectory(Path.Combine(bin, "Temp"))
        App_root = bin
        Initialize_Constant_Arrays()
        ' Fills QPC_Freq through its ByRef argument from Stopwatch.Frequency, as SS_Main does at
        ' startup.
        QueryPerformanceFrequency(QPC_Freq)
        BEQ_Output_File_PathName = Path.Combine(bin, "Temp", "BEQ_Out.txt")
        Espresso_Input_File_PathName = Path.Combine(bin, "Temp", "Espr_Inp.txt")
        Espresso_Output_File_PathName = Path.Combine(bin, "Temp", "Espr_Out.txt")
        Return bin
    End Function

    ''' <summary>Sets the paths, fills the input and the options of the Boolean window and presses
    ''' Go; returns Temp\BEQ_Out.txt.</summary>
    Friend Shared Function Go(input As String, ParamArray options() As String) As String
        Set_Up_Paths()
        ' This default instance is shared between tests, so every checkbox and the format box are
        ' set again on each call.
        Dim f As frmBoolWindow = SSolver.My.MyProject.Forms.frmBoolWindow
        f.txtEquation.Text = input
        f.txtEquation.SelectionLength = 0
        For Each cb As CheckBox In {f.cbInComments, f.cbInputEqn, f.cbMinimize, f.cbInvert, f.cbTruthTable, f.cbTruthTablePLA, f.cbSynTable, f.cbSortNames, f.cbAlign}
            ' Captions are compared with "&&" turned into "&", so an option such as "Invert &
            ' Minimize" matches a caption written with a doubled ampersand; a box whose caption is
            ' not among the options is cleared.
            cb.Checked = Array.IndexOf(options, cb.Text.Replace("&&", "&")) >= 0
        Next
        ' Format 0 unless an option "format n" follows; Substring(7) takes what comes after
        ' "format ", so "format 2" gives "2", and a later such option overrides an earlier one.
        f.txtOutFormat.Text = "0"
        For Each o As String In options
            If o.StartsWith("format ") Then f.txtOutFormat.Text = o.Substring(7)
        Next
        ' The handler is private, so it is reached by name with the Go button as sender; the
        ' output file is read once it returns.
        Call_Private(f, "cmdDoIt_Click", f.cmdDoIt, EventArgs.Empty)
        Return File.ReadAllText(BEQ_Output_File_PathName)
    End Function

    <Fact>
    Public Sub Go_minimizes_the_template()
        ' The table rows 0x and x0 give 0 and only 11 gives 1, which minimizes to A and B; the
        ' equation and the table make two processed equations.
        Dim result As String = Go(vbCrLf & "' design comments" & vbCrLf & vbCrLf & " F = A or B;" & vbCrLf & vbCrLf & " A B : F" & vbCrLf & " 0 x   0" & vbCrLf & " x 0   0" & vbCrLf & " 1 1   1;",
                                  "Comment Lines", "Input Eqn / TT", "Minimize")
        Assert.Contains("COMMENTS INPUT-EQN/TT MINIMIZE", result)
        Assert.Contains("' design comments", result)
        Assert.Contains("        F = A or B;", result)
        Assert.Contains("        F = A and B;", result)
        Assert.Contains(" (2) Boolean equations processed", result)
    End Sub

    <Fact>
    Public Sub Equations_terse_equations_and_assignments_are_parsed()
        ' Terse form with a prime for not and a closing period, a complemented target, ":=" and
        ' nand/xor; format 2 writes "&", "#" and "!".
        Dim result As String = Go("f = a b' + c." & vbCrLf & "/G = A & B;" & vbCrLf & "q := a | b & !c;" & vbCrLf & "Z = (A nand B) xor C;",
                                  "Minimize", "Sort Terms", "format 2")
        Assert.Contains("f = a & !b # c;", result)
        Assert.Contains("!G = A & B;", result)
        Assert.Contains("q:= a # b & !c;", result)
        Assert.Contains("Z = A & B & C # !A & !C # !B & !C;", result)
    End Sub

    <Fact>
    Public Sub Truth_table_with_two_outputs_notes_redundant_and_unspecified_rows()
        ' Input row 01 comes again on the fourth line, so it is reported as redundant; 01, 10 and
        ' 11 are given and 00 is not, hence one unspecified row.
        Dim result As String = Go(" A B : S C" & vbCrLf & " 0 1   1 0" & vbCrLf & " 1 0   1 0" & vbCrLf & " 0 1   1 0" & vbCrLf & " 1 1   0 1;", "Minimize")
        Assert.Contains("S = not A and B or A and not B;", result)
        Assert.Contains("C = A and B;", result)
        Assert.Contains("* Input truth table row is redundant with one or more previous rows at line 4", result)
        Assert.Contains("* 1 unspecified truth table row", result)
    End Sub

    <Fact>
    Public Sub Conflicting_truth_table_rows_are_reported()
        ' "1 x" covers 10 and 11, and the earlier row sets 11 to 0 while this sets it to 1, so the
        ' table yields no equation.
        Dim result As String = Go(" A B : F" & vbCrLf & " 1 1   0" & vbCrLf & " 0 0   1" & vbCrLf & " 1 x   1;", "Minimize")
        Assert.Contains("* - Line 2 in the Input Truth Table conflicts with ""1x 1"" at line 4", result)
        Assert.Contains(" (0) Boolean equations processed", result)
    End Sub

    <Fact>
    Public Sub Invert_minimizes_the_complement()
        Dim result As String = Go("Y = not A and B or A and not C;", "Minimize", "Invert & Minimize", "format 1")
        Assert.Contains(" Y = /A*B + A*/C;", result)
        Assert.Contains("/Y = /A*/B + A*C;", result)
    End Sub

    <Theory>
    <InlineData("0", "    Z = A and not B or C and D or not A and B and not D;")>
    <InlineData("1", " Z = A*/B + C*D + /A*B*/D;")>
    <InlineData("2", " Z = A & !B # C & D # !A & B & !D;")>
    <InlineData("3", " Z =  A && !B" & vbCrLf & "      ||  C &&  D" & vbCrLf & "      || !A &&  B && !D;")>
    Public Sub Each_operator_format_writes_its_operators(format As String, expected As String)
        Dim options As String() = {"Minimize", "format " & format}
        ' The format 3 result is spread over aligned lines, so Align Minterms is checked only for
        ' that case.
        If format = "3" Then options = {"Minimize", "format 3", "Align Minterms"}
        Assert.Contains(expected, Go("Z = (A and not B) or (C and D) or (not A and B and not D);", options))
    End Sub

    <Fact>
    Public Sub Missing_semicolon_gets_its_error_line()
        ' The G equation on the third input line has no ";" and the error names that line.
        Dim result As String = Go("F = A or B;" & vbCrLf & vbCrLf & "G = A nand (B xor C)" & vbCrLf, "Minimize")
        Assert.Contains(" * missing "";"" at end of equation at line 3", result)
    End Sub

    <Fact>
    Public Sub Closing_the_window_during_a_run_stops_it()
        Dim input As New System.Text.StringBuilder
        ' 300 equations keep the run going long enough for the one-second tick to arrive before it
        ' ends.
        For i As Integer = 1 To 300
            input.AppendLine("Z" & i & " = A and B and not C or D and E or F and G;")
        Next
        Dim f As frmBoolWindow = SSolver.My.MyProject.Forms.frmBoolWindow
        Dim close_later As New Timer With {.Interval = 1000}
        AddHandler close_later.Tick, Sub()
                                         close_later.Stop()
                                         ' Calls the closing handler with UserClosing as a user
                                         ' close would; the test only checks that the 300th count
                                         ' line never appears.
                                         Call_Private(f, "frmBoolWindow_FormClosing", f, New FormClosingEventArgs(CloseReason.UserClosing, False))
                                     End Sub
        close_later.Start()
        Assert.DoesNotContain(" (300) Boolean equations processed", Go(input.ToString, "Minimize"))
    End Sub

    ''' <summary>Runs act once on the first shown form whose caption is title, when ready() holds (at most 10 s after it shows).</summary>
    Private Shared Sub On_Dialog(title As String, act As Action(Of Form), Optional ready As Func(Of Boolean) = Nothing)
        Dim tm As New Timer With {.Interval = 100}
        ' until stays at MaxValue until the dialog first shows, so the 10 s limit counts from its
        ' showing; past that limit act runs even if ready is still false.
        Dim until As Date = Date.MaxValue
        AddHandler tm.Tick, Sub()
                                For Each d As Form In Application.OpenForms
                                    If d.Visible AndAlso d.Text = title Then
                                        If until = Date.MaxValue Then until = Now.AddSeconds(10)
                                        If ready IsNot Nothing AndAlso Not ready() AndAlso Now < until Then Return
                                        ' The timer is stopped and disposed before act, so act
                                        ' runs only once even if it blocks.
                                        tm.Stop()
                                        tm.Dispose()
                                        act(d)
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    <Fact>
    Public Sub Print_after_Print_Preview_prints_the_page_and_Preview_after_Print_only_previews_it()
        Go("F = A or B;", "Minimize")
        Dim f As frmBoolWindow = SSolver.My.MyProject.Forms.frmBoolWindow
        Dim to_printer As Integer, to_preview As Integer
        ' The print controller tells each drawn page apart as preview or printer.
        Dim count_page As Drawing.Printing.PrintPageEventHandler = Sub(s, e) If f.PrintDocument1.PrintController.IsPreview Then to_preview += 1 Else to_printer += 1
        AddHandler f.PrintDocument1.PrintPage, count_page
        Try
            ' Preview, print, preview: each dialog handler is armed before its call, and a preview
            ' closes only after a page has been drawn for it, giving one printed page and two
            ' previews.
            On_Dialog(f.PrintPreviewDialog1.Text, Sub(d) d.Close(), Function() to_preview >= 1)
            Call_Private(f, "PrintPreviewToolStripButton_Click", f, EventArgs.Empty)
            On_Dialog("Print", Sub(d) d.AcceptButton.PerformClick())
            Call_Private(f, "mnuPrintInput_Click", f, EventArgs.Empty)
            On_Dialog(f.PrintPreviewDialog1.Text, Sub(d) d.Close(), Function() to_preview >= 2)
            Call_Private(f, "PrintPreviewToolStripButton_Click", f, EventArgs.Empty)
        Finally
            ' Removed in Finally because the shared window outlives this test.
            RemoveHandler f.PrintDocument1.PrintPage, count_page
        End Try
        Assert.Equal(1, to_printer)
        Assert.Equal(2, to_preview)
    End Sub

    ''' <summary>
    ''' File > New (Ctrl+N, or the New button) while the focused output of Boolean_Examples.txt is
    ''' scrolled down with its text selected: under Mono, replacing the text threw
    ''' NullReferenceException and ended the program.
    ''' </summary>
    <Fact>
    Public Sub New_with_a_long_output_selected_shows_the_template()
        Dim bin As String = Set_Up_Paths()
        Set_Config("2=True", "3=False", "4=False", "5=True", "6=True", "8=344", "9=False", "10=0", "11=False",
                   "81=False", "82=True", "151=0", "152=0", "153=746", "154=700")
        ' Entry 7 is set after Set_Config and names the examples file whose long output the Go
        ' call below produces.
        Str_Config(7) = Path.Combine(bin, "Examples", "Boolean", "Boolean_Examples.txt")
        ' A window of its own, disposed by Using, rather than the shared default instance.
        Using f As New frmBoolWindow
            f.Show()
            Call_Private(f, "cmdDoIt_Click", f.cmdDoIt, EventArgs.Empty)
            Select_Scrolled_Down(f.txtResult)
            Call_Private(f, "mnuNew_Click", f.mnuNew, EventArgs.Empty)
            Assert.Contains(" F = A or B;", f.txtEquation.Text)
            Assert.Equal("", f.txtResult.Text)
            f.Close()
        End Using
    End Sub

    ''' <summary>File > New on edited equations, Yes to saving them, then Cancel in Save As: the
    ''' edits stay, where New went on and replaced them with its template.</summary>
    <Fact>
    Public Sub New_keeps_the_edits_when_their_Save_As_is_cancelled()
        Set_Up_Paths()
        Set_Config("2=True", "3=False", "4=False", "5=True", "6=True", "7=", "8=344", "9=False", "10=0", "11=False",
                   "81=False", "82=True", "151=0", "152=0", "153=746", "154=700")
        ' Builds an action that clicks the button whose caption, with "&" removed, equals the
        ' given text.
        Dim answer As Func(Of String, Action(Of Form)) = Function(button) Sub(d) d.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
        Using f As New frmBoolWindow
            f.Show()
            f.txtEquation.Text = "F = A and B;"
            ' Both answers are armed before New: Yes to saving the edits, then Cancel in Save As,
            ' after which the edited equation must be unchanged.
            On_Dialog(" Boolean", answer("Yes"))
            On_Dialog("Save As", Sub(d) d.CancelButton.PerformClick())
            Call_Private(f, "mnuNew_Click", f.mnuNew, EventArgs.Empty)
            Assert.Equal("F = A and B;", f.txtEquation.Text)
            ' Armed before Close so its prompt about the unsaved edits is answered No.
            On_Dialog(" Boolean", answer("No"))
            f.Close()
        End Using
    End Sub
End Class

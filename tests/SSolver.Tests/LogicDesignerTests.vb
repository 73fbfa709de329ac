Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports SSolver.My

''' <summary>
''' Jobs of the Logic Designer - Draw, run in this process through the window's own controls and
''' handlers. Dialogs are answered by Answer, message boxes by the answers queued in Msg_Answers.
''' </summary>
Public Class LogicDesignerTests
    Implements IDisposable

    Private Shared Install As String
    Private ReadOnly Msgs As New List(Of String)
    Private ReadOnly Msg_Answers As New Queue(Of DialogResult)
    Private ReadOnly Watch As New Timer With {.Interval = 100}
    Private ReadOnly W As frmLddWindow

    Public Sub New()
        If Install Is Nothing Then
            ' what SS_Main sets up before a window opens
            Dim inst As String = New_Install()
            App_root = inst & "\SSolver\bin"
            Directory.CreateDirectory(App_root & "\Macros")
            Initialize_Constant_Arrays()
            Initialize_Symbol_Array()
            ReDim Part_Info_Array(98)
            Initialize_Constant_Arrays_Part_Info()
            Macro_Load_Number = 0
            Add_Macros("\Macros", 1)
            Add_Macros("\SS_mac", 2)
            Compute_Macro_Subpt_cnt_totals()
            Initialize_LineDraw_codes()
            Initialize_Scan_line_codes()
            Install = inst
        End If
        For i As Integer = 1 To 200 : Str_Config(i) = "False" : Next
        For i As Integer = 171 To 179 Step 4 : Str_Config(i) = "0" : Str_Config(i + 1) = "0" : Str_Config(i + 2) = "900" : Str_Config(i + 3) = "700" : Next
        For i As Integer = 93 To 140 : Str_Config(i) = "" : Next
        Str_Config(33) = "1" : Str_Config(39) = "True"
        AddHandler Watch.Tick, AddressOf Close_Message_Boxes
        Watch.Start()
        W = MyProject.Forms.frmLddWindow
        W.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Stop()
        MyProject.Forms.frmLDDSimWindow = Nothing
        MyProject.Forms.frmLddViewSpec = Nothing
        MyProject.Forms.frmLddWindow = Nothing
    End Sub

    ''' <summary>Answers each message box with the next queued result (else Cancel) and keeps its text.</summary>
    Private Sub Close_Message_Boxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim t As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Msgs.Add(If(t Is Nothing, f.Text, CStr(t.GetValue(f))))
                f.DialogResult = If(Msg_Answers.Count > 0, Msg_Answers.Dequeue(), DialogResult.Cancel)
            End If
        Next
    End Sub

    ''' <summary>Runs act on the dialog of type T once it shows.</summary>
    Private Shared Sub Answer(Of T As Form)(act As Action(Of T))
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Return
                                tm.Stop()
                                tm.Dispose()
                                act(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Answers frmLddSignals with the given text and OK.</summary>
    Private Shared Sub Answer_Signals(text As String)
        Answer(Of frmLddSignals)(Sub(f)
                                     f.txtSignals.Text = text
                                     f.ButtonOK.PerformClick()
                                 End Sub)
    End Sub

    Private Sub Has(text As String)
        Assert.True(Spec().Contains(text), "no """ & text & """ in" & vbLf & Spec() & vbLf & "messages: " & String.Join(" / ", Msgs))
    End Sub

    Private Function Spec() As String
        Return Private_Field("spec").in_str
    End Function

    Private Function Private_Field(name As String) As Object
        Return GetType(frmLddWindow).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(W)
    End Function

    Private Sub Set_Field(name As String, value As Object)
        GetType(frmLddWindow).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(W, value)
    End Sub

    Private Function Run(name As String, ParamArray args() As Object) As Object
        Return GetType(frmLddWindow).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(W, args)
    End Function

    ''' <summary>Loads a design through the same loader as Open and the recent list.</summary>
    Private Sub Load_Design(text As String)
        Dim f As String = Install & "\d" & Guid.NewGuid().ToString("N") & ".txt"
        File.WriteAllText(f, text)
        Run("load_file", f)
    End Sub

    ''' <summary>Selects a part's output number (or "&gt;&gt;") in the schematic, as the user does before Space/Delete.</summary>
    Private Sub Select_Output(number As String)
        Dim t As String = W.txtEquation.Text
        Dim p As Integer = If(number = ">>", t.IndexOf(">>"), t.IndexOf(VE & number & vbLf) + 1)
        Assert.True(p > 0, "no output " & number & " in" & vbLf & t.Replace(vbCr, "<CR>").Replace(" ", "_"))
        W.txtEquation.Select(p, number.Length)
        Run("txtEquation_SelectionChanged", W.txtEquation, EventArgs.Empty)
        Set_Field("txtEquation_InFocus", True)
    End Sub

    Private Sub Press(key As Keys)
        Run("txtEquation_KeyDown", W.txtEquation, New KeyEventArgs(key))
    End Sub

    Private Sub Signals_Command(command As String)
        W.ComboBoxSignals.Items.Clear()
        W.ComboBoxSignals.Items.Add(command)
        W.ComboBoxSignals.SelectedIndex = 0
    End Sub

    Private Sub Add_Part(list_name As String, qty As String)
        Answer(Of frmLddParts)(Sub(f)
                                   f.txtNumberParts.Text = qty
                                   f.ButtonOK.PerformClick()
                               End Sub)
        W.PartsListBox.SelectedIndex = -1
        W.PartsListBox.SelectedItem = list_name
    End Sub

    Const AND3_DESIGN As String = "' 3-input AND" & vbCrLf & "OPTIONS" & vbCrLf & "PARTS and conn_Y" & vbCrLf & "NETLIST 1,2 3" & vbCrLf &
        "IN_OUT_SIGNALS" & vbCrLf & "A 01010101;" & vbCrLf & "B 00110011;" & vbCrLf & "Y_cmp 00010001;" & vbCrLf & "END_OF_SPEC"

    <Fact>
    Public Sub New_Save_Open_and_recent_files()
        W.mnuNew.PerformClick()
        Has("PARTS inv conn_output")
        Dim f As String = Install & "\saved.txt"
        Set_Field("Rqmts_Spec_File_Name", f)
        Run("mnuSave_Click", W.mnuSave, EventArgs.Empty)
        Assert.True(File.Exists(f), String.Join("/", Msgs))
        Assert.Contains("PARTS inv conn_output", File.ReadAllText(f))
        Load_Design(AND3_DESIGN)
        Run("load_file", f)
        Assert.Equal(f, Str_Config(93))
        W.mnuNew.PerformClick()
        Run("mnuFile_DropDown", W.mnuFile, EventArgs.Empty)
        Assert.Equal("1  " & f, W.mnuRecent1.Text)
        W.mnuRecent1.PerformClick()
        Assert.Equal(f, Private_Field("Rqmts_Spec_File_Name"))
        Assert.Empty(Msgs)
    End Sub

    <Fact>
    Public Sub Parts_are_added_with_a_quantity_wired_by_Space_and_deleted()
        Load_Design(AND3_DESIGN)
        Add_Part("inverter", "2")
        Has("PARTS and inv=2 conn_Y")
        ' inputs 1-2, and = 3, inverters 4 and 5; new inputs get the inverter's idle level
        Has("NETLIST 1,2 L L 3")
        ' Space on inverter 5: its input becomes the and gate's output
        Select_Output("5")
        Answer_Signals("3")
        Press(Keys.Space)
        Has("NETLIST 1,2 L 3 3")
        ' Space on the output pin: it takes inverter 5
        Select_Output(">>")
        Answer_Signals("5")
        Press(Keys.Space)
        Has("NETLIST 1,2 L 3 5")
        ' Delete on inverter 4 (confirmed): 5 becomes 4 wherever it is used
        Select_Output("4")
        Msg_Answers.Enqueue(DialogResult.Yes)
        Press(Keys.Delete)
        Has("PARTS and inv conn_Y")
        Has("NETLIST 1,2 3 4")
        Assert.Equal({"Delete Part 4 ?"}, Msgs)
    End Sub
End Class

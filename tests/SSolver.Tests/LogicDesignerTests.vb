' Drives the Logic Designer window inside the test process. Each fact feeds the window a design,
' works its menus, keys and lists by calling private handlers through reflection, and checks the
' design text held in its private spec field. The constructor prepares the shared globals and the
' settings table, starts a timer that answers and records message boxes, and shows the window.
' Dispose stops that timer and drops the default form instances, so the next fact builds new ones.
' Every Answer call and every Msg_Answers entry must come before the step that opens the dialog or
' box.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports SSolver.My

''' <summary>
''' Jobs of the Logic Designer - Draw, run in this process through the window's own controls and
''' handlers. Dialogs are answered by Answer, message boxes by the answers queued in Msg_Answers.
''' </summary>
<Collection("SSolver globals")>
Public Class LogicDesignerTests
    Implements IDisposable

    ''' <summary>
    ''' Shared because Set_Up_Globals hands back the same copied program folder on every call;
    ''' Load_Design writes its files there.
    ''' </summary>
    Private Shared Install As String
    ''' <summary>
    ''' Text of each message box seen during the fact; facts that expect none assert that it stays
    ''' empty, and Has prints it when a check fails.
    ''' </summary>
    Private ReadOnly Msgs As New List(Of String)
    ''' <summary>
    ''' Results handed out in order to the next message boxes; a box that finds the queue empty gets
    ''' Cancel.
    ''' </summary>
    Private ReadOnly Msg_Answers As New Queue(Of DialogResult)
    ''' <summary>
    ''' A Forms timer, so it ticks from the window thread's message loop every 100 ms.
    ''' </summary>
    Private ReadOnly Watch As New Timer With {.Interval = 100}
    ''' <summary>
    ''' The default instance of the designer window that every helper acts on.
    ''' </summary>
    Private ReadOnly W As frmLddWindow

    ''' <summary>
    ''' xunit builds a new instance for each fact, so this runs before every fact; the collection
    ''' attribute keeps facts that share the program's globals from running at the same time.
    ''' </summary>
    Public Sub New()
        Install = Set_Up_Globals()
        For i As Integer = 1 To 200 : Str_Config(i) = "False" : Next
        ' i takes 171, 175 and 179; each step fills four slots, so slots 171 to 182 get "0", "0",
        ' "900" and "700" in turn.
        For i As Integer = 171 To 179 Step 4 : Str_Config(i) = "0" : Str_Config(i + 1) = "0" : Str_Config(i + 2) = "900" : Str_Config(i + 3) = "700" : Next
        ' Slots 93 to 140 are emptied; slot 93 later holds the last loaded file, as the first fact
        ' checks.
        For i As Integer = 93 To 140 : Str_Config(i) = "" : Next
        Str_Config(33) = "1" : Str_Config(39) = "True" : Str_Config(92) = "5" : Str_Config(95) = "3" : Str_Config(96) = "19"
        ' Started before the window is shown, so a box raised while the window loads is answered
        ' too.
        AddHandler Watch.Tick, AddressOf Close_Message_Boxes
        Watch.Start()
        ' MyProject.Forms gives the default instance, which is created anew after Dispose sets it
        ' to Nothing.
        W = MyProject.Forms.frmLddWindow
        W.Show()
        ' Lets the window handle its pending show and load messages before the fact starts.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Stop()
        ' Setting a default form to Nothing disposes it, so the next fact gets fresh simulation,
        ' viewer and designer windows.
        MyProject.Forms.frmLDDSimWindow = Nothing
        MyProject.Forms.frmLddViewSpec = Nothing
        MyProject.Forms.frmLddWindow = Nothing
    End Sub

    ''' <summary>Answers each message box with the next queued result (else Cancel) and keeps its text.</summary>
    Private Sub Close_Message_Boxes(sender As Object, e As EventArgs)
        ' ToList takes a copy because setting DialogResult closes the box and changes OpenForms
        ' during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' The box's form type is matched by name; hidden forms are skipped.
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                ' The message text is read from a private field; when that field is absent, the
                ' caption is stored instead.
                Dim t As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Msgs.Add(If(t Is Nothing, f.Text, CStr(t.GetValue(f))))
                ' Setting DialogResult closes the modal box with that result.
                f.DialogResult = If(Msg_Answers.Count > 0, Msg_Answers.Dequeue(), DialogResult.Cancel)
            End If
        Next
    End Sub

    ''' <summary>Runs act on the dialog of type T once it shows.</summary>
    Private Shared Sub Answer(Of T As Form)(act As Action(Of T))
        ' Each call has its own timer, so answers for several dialog types can wait at once, as in
        ' the ROM fact.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                ' Only a visible instance counts, so a hidden earlier instance of
                                ' the same form type is not answered.
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Return
                                ' Stopped and disposed before act runs, so the action happens
                                ' once.
                                tm.Stop()
                                tm.Dispose()
                                act(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Answers frmLddSignals with the given text and OK.</summary>
    Private Shared Sub Answer_Signals(text As String)
        ' Every text prompt of the window goes through here: names, net numbers, ROM data and part
        ' numbers are all typed into txtSignals.
        Answer(Of frmLddSignals)(Sub(f)
                                     f.txtSignals.Text = text
                                     f.ButtonOK.PerformClick()
                                 End Sub)
    End Sub

    Private Sub Has(text As String)
        ' The failure text shows the whole design and the recorded messages.
        Assert.True(Spec().Contains(text), "no """ & text & """ in" & vbLf & Spec() & vbLf & "messages: " & String.Join(" / ", Msgs))
    End Sub

    Private Function Spec() As String
        ' in_str is read late-bound from the Object returned for the private spec field.
        Return Private_Field("spec").in_str
    End Function

    Private Function Private_Field(name As String) As Object
        ' The name must match a private instance field of frmLddWindow; otherwise GetField returns
        ' Nothing and the call throws.
        Return GetType(frmLddWindow).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(W)
    End Function

    Private Sub Set_Field(name As String, value As Object)
        GetType(frmLddWindow).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(W, value)
    End Sub

    Private Function Run(name As String, ParamArray args() As Object) As Object
        Return Call_Private(W, name, args)
    End Function

    ''' <summary>Loads a design through the same loader as Open and the recent list.</summary>
    Private Sub Load_Design(text As String)
        ' A new name on each call keeps one fact's loads from overwriting each other.
        Dim f As String = Install & "\d" & Guid.NewGuid().ToString("N") & ".txt"
        File.WriteAllText(f, text)
        Run("load_file", f)
    End Sub

    ''' <summary>Selects a part's output number (or "&gt;&gt;") in the schematic, as the user does before Space/Delete.</summary>
    Private Sub Select_Output(number As String)
        Dim t As String = W.txtEquation.Text
        ' For ">>" the position is that of ">>"; otherwise it is where VE, the number and a line
        ' feed match, plus one. A missing number gives -1 + 1 = 0, which fails the check below.
        Dim p As Integer = If(number = ">>", t.IndexOf(">>"), t.IndexOf(VE & number & vbLf) + 1)
        ' Carriage returns and spaces are made visible so the schematic can be read in the failure
        ' text.
        Assert.True(p > 0, "no output " & number & " in" & vbLf & t.Replace(vbCr, "<CR>").Replace(" ", "_"))
        W.txtEquation.Select(p, number.Length)
        ' The selection handler is called directly and the private focus flag is set, giving the
        ' state that Press and the Delete menu item work from.
        Run("txtEquation_SelectionChanged", W.txtEquation, EventArgs.Empty)
        Set_Field("txtEquation_InFocus", True)
    End Sub

    Private Sub Press(key As Keys)
        Run("txtEquation_KeyDown", W.txtEquation, New KeyEventArgs(key))
    End Sub

    Private Sub Signals_Command(command As String)
        ' Leaving one item and selecting it moves the index from -1 to 0. The change event
        ' therefore fires, and runs the command, even when the same command ran before.
        W.ComboBoxSignals.Items.Clear()
        W.ComboBoxSignals.Items.Add(command)
        W.ComboBoxSignals.SelectedIndex = 0
    End Sub

    Private Sub Add_Part(list_name As String, qty As String)
        ' Registered first because choosing a part in the list opens frmLddParts to ask for the
        ' quantity.
        Answer(Of frmLddParts)(Sub(f)
                                   f.txtNumberParts.Text = qty
                                   f.ButtonOK.PerformClick()
                               End Sub)
        ' Clearing the selection first makes the next assignment a change even when the same part
        ' was chosen last time.
        W.PartsListBox.SelectedIndex = -1
        W.PartsListBox.SelectedItem = list_name
    End Sub

    ''' <summary>
    ''' Inputs A and B are nets 1 and 2, the and gate is part 3, and the output pin takes 3. Y_cmp
    ''' is A and B bit by bit, e.g. 0101 and 0011 give 0001.
    ''' </summary>
    Const AND3_DESIGN As String = "' 3-input AND" & vbCrLf & "OPTIONS" & vbCrLf & "PARTS and conn_Y" & vbCrLf & "NETLIST 1,2 3" & vbCrLf &
        "IN_OUT_SIGNALS" & vbCrLf & "A 01010101;" & vbCrLf & "B 00110011;" & vbCrLf & "Y_cmp 00010001;" & vbCrLf & "END_OF_SPEC"

    ''' <summary>
    ''' New gives the default inverter design and Save writes it to the path set in the private
    ''' field. A different design is then loaded, and the saved one is loaded back to check slot 93
    ''' and the recent list.
    ''' </summary>
    <Fact>
    Public Sub New_Save_Open_recent_files_and_options()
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
        ' The drop-down handler fills the recent items, so it runs before mnuRecent1 is read.
        Run("mnuFile_DropDown", W.mnuFile, EventArgs.Empty)
        Assert.Equal("1  " & f, W.mnuRecent1.Text)
        W.mnuRecent1.PerformClick()
        Assert.Equal(f, Private_Field("Rqmts_Spec_File_Name"))
        Dim shown As Boolean = False
        ' Cancel leaves the options unchanged; the flag proves the dialog appeared.
        Answer(Of frmOptions)(Sub(o)
                                  shown = True
                                  o.ButtonCancel.PerformClick()
                              End Sub)
        W.mnuOptions.PerformClick()
        Assert.True(shown)
        Assert.Empty(Msgs)
    End Sub

    <Fact>
    Public Sub Parts_are_added_with_a_quantity_wired_by_Space_and_deleted()
        Load_Design(AND3_DESIGN)
        ' The two inverters become parts 4 and 5, and the count is written as inv=2.
        Add_Part("inverter", "2")
        Has("PARTS and inv=2 conn_Y")
        ' inputs 1-2, and = 3, inverters 4 and 5; new inputs get the inverter's idle level
        Has("NETLIST 1,2 L L 3")
        ' Space on inverter 5: its input becomes the and gate's output
        Select_Output("5")
        ' The prompt's answer is the net that inverter 5's input takes.
        Answer_Signals("3")
        Press(Keys.Space)
        Has("NETLIST 1,2 L 3 3")
        ' the output pin through the Edit Parts / Output list: it takes inverter 5
        Select_Output(">>")
        Answer_Signals("5")
        ' Clearing and adding one item makes selecting index 0 a change, so its handler runs with
        ' ">>" selected and takes 5 from the prompt.
        W.ComboBoxEditParts.Items.Clear()
        W.ComboBoxEditParts.Items.Add("Edit Inputs / Properties")
        W.ComboBoxEditParts.SelectedIndex = 0
        Has("NETLIST 1,2 L 3 5")
        ' Delete on inverter 4 (confirmed): 5 becomes 4 wherever it is used
        Select_Output("4")
        ' Queued before Delete, whose confirmation box takes Yes from the queue.
        Msg_Answers.Enqueue(DialogResult.Yes)
        Press(Keys.Delete)
        Has("PARTS and inv conn_Y")
        Has("NETLIST 1,2 3 4")
        ' Exactly one box appeared: the confirmation.
        Assert.Equal({"Delete Part 4 ?"}, Msgs)
    End Sub

    <Fact>
    Public Sub Input_signals_are_added_renamed_deleted_and_the_comparison_word_edited()
        Load_Design(AND3_DESIGN)
        ' The prompt that Add opens takes the new input's name.
        Answer_Signals("C")
        Signals_Command("Add")
        ' the new input is number 3, so the and gate's output moves from 3 to 4
        Has("NETLIST 1,2 4")
        Has("C 00000000;")
        ' Four names for the three inputs and the output, in order, so B becomes Bee and Y becomes
        ' Z.
        Answer_Signals("A" & vbLf & "Bee" & vbLf & "C" & vbLf & "Z")
        Signals_Command("Rename")
        Has("Bee 00110011;")
        Has("conn_Z")
        ' deleting input A: the gate's input 1 gets its idle level, the rest move down by one
        Answer_Signals("Bee" & vbLf & "C")
        Signals_Command("Delete")
        Has("NETLIST H,1 3")
        Assert.DoesNotContain("A 01010101;", Spec())
        ' Two names split the comparison word into two signals; per the checks below, the first
        ' keeps the old bits and the second starts at zeros.
        Answer_Signals("CMP(0:1)" & vbLf & "CMP(2:3)")
        Signals_Command("Comparison Word Edit")
        Has("CMP(0:1) 00010001;")
        Has("CMP(2:3) 00000000;")
        Assert.Empty(Msgs)
    End Sub

    <Fact>
    Public Sub Rom_data_undo_redo_comments_and_the_design_file_viewer()
        Load_Design(AND3_DESIGN)
        ' The viewer is opened first to show that it follows later edits.
        W.mnuViewDesignFile.PerformClick()
        Assert.True(MyProject.Forms.frmLddViewSpec.Visible)
        ' Added as part 4, after A, B and the and gate, with the data shown as rom_0101.
        Add_Part("read-only memory", "1")
        Has("rom_0101")
        ' the open viewer follows the edit
        Assert.Equal(Spec(), MyProject.Forms.frmLddViewSpec.txtView.Text)
        Select_Output("4")
        ' Two timers wait together: the ROM dialog is answered with its Data button, then the text
        ' prompt takes the new data.
        Answer(Of frmRomInputData)(Sub(f) f.ButtonData.PerformClick())
        Answer_Signals("01X1")
        Press(Keys.Space)
        Has("rom_01X1")
        Run("mnuUndo_Click", W.mnuUndo, EventArgs.Empty)
        Has("rom_0101")
        Run("mnuRedo_Click", W.mnuRedo, EventArgs.Empty)
        Has("rom_01X1")
        Answer(Of frmLddComments)(Sub(f)
                                      ' Per the check below, "demo" is stored with a leading "' ",
                                      ' while the line starting with "#" is kept as it is.
                                      f.txtComments.Text = "demo" & vbLf & "# kept"
                                      f.ButtonOK.PerformClick()
                                  End Sub)
        W.mnuComments.PerformClick()
        Assert.StartsWith("' demo" & vbCrLf & "# kept" & vbCrLf & "OPTIONS", Spec())
        Assert.Empty(Msgs)
    End Sub

    ''' <summary>
    ''' The Edit menu closes (mnuEdit_DropDownClosed) before its item's Click runs: Copy then takes
    ''' the text that Select All, or the user over two lines, selected.
    ''' </summary>
    <Fact>
    Public Sub Edit_menu_Copy_takes_the_selection_after_the_menu_closes()
        Load_Design(AND3_DESIGN)
        Run("mnuSelectAll_Click", W.mnuSelectAll, EventArgs.Empty)
        Run("mnuEdit_DropDownClosed", W.mnuEdit, EventArgs.Empty)
        Run("mnuCopy_Click", W.mnuCopy, EventArgs.Empty)
        ' The clipboard holds CR LF line ends where the box holds LF.
        Assert.Equal(W.txtEquation.Text.Replace(vbLf, vbCrLf), Clipboard.GetText())
        ' 30 characters from "Input" reach onto the next line.
        W.txtEquation.Select(W.txtEquation.Text.IndexOf("Input"), 30)
        Dim two_lines As String = W.txtEquation.SelectedText
        Run("mnuEdit_DropDownClosed", W.mnuEdit, EventArgs.Empty)
        Run("mnuCopy_Click", W.mnuCopy, EventArgs.Empty)
        Assert.Equal(two_lines.Replace(vbLf, vbCrLf), Clipboard.GetText())
    End Sub

    ''' <summary>
    ''' Nets 1 to 3 are A, B and C. The first and takes 1,2 as part 4, the second takes 4 and 3 as
    ''' part 5, and the output pin takes 5. Y_cmp is 1 only in the last column, where A, B and C are
    ''' all 1.
    ''' </summary>
    Const AND3_FROM_PARTS As String = "' Y = A & B & C from two 2-input ands" & vbCrLf & "OPTIONS" & vbCrLf & "PARTS and=2 conn_Y" & vbCrLf &
        "NETLIST 1,2 4,3 5" & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf & "A 01010101;" & vbCrLf & "B 00110011;" & vbCrLf & "C 00001111;" & vbCrLf &
        "Y_cmp 00000001;" & vbCrLf & "END_OF_SPEC"

    ''' <summary>
    ''' Calls a form's private click handler, with the form itself as sender.
    ''' </summary>
    Private Shared Sub Click(f As Form, handler As String)
        Call_Private(f, handler, f, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Simulate_with_its_output_options_waveform_editor_and_options()
        Load_Design(AND3_FROM_PARTS)
        W.cmdDoIt.PerformClick()
        Dim sim As frmLDDSimWindow = MyProject.Forms.frmLDDSimWindow
        Assert.True(sim.Visible)
        ' Per the comment further down, each output option re-runs the simulation, so txtResult
        ' below includes the equation, netlist and drawn circuit.
        sim.optWave1.Checked = True
        sim.cbBooleanEqn.Checked = True
        sim.cbNetlist.Checked = True
        sim.cbLogicCircuit.Checked = True
        Dim r As String = sim.txtResult.Text
        Assert.Contains("Y = (C and (A and B));", r)
        Assert.Contains("NETLIST 1,2  4,3  5", r)
        Assert.Contains("│and│5   5 >> Y", r)
        Assert.Contains("Y      0000h001;  output bits", r)
        Assert.Contains("Circuit Output meets the Input specification", r)
        ' the waveform editor: C rises one tic later, the new vectors go back to the design and
        ' the open simulation follows
        Answer(Of frmLddSimWaveforms)(Sub(f)
                                          ' One line per signal (A, B, C, Y), with C changed from
                                          ' 00001111 to 00000111.
                                          f.txtWaveform.Text = "01010101" & vbLf & "00110011" & vbLf & "00000111" & vbLf & "00000001" & vbLf
                                          f.ButtonOK.PerformClick()
                                      End Sub)
        Click(sim, "lblWaveform_Click")
        Has("C 00000111;")
        ' The open simulation was re-run with the new C.
        Assert.Contains("C      00000111;", sim.txtResult.Text)
        Answer(Of frmLddSimOptions)(Sub(f)
                                        f.cbNoGlitch.Checked = True
                                        f.ButtonOK.PerformClick()
                                    End Sub)
        Click(sim, "lblOptions_Click")
        ' The CR LF right after NO_GLIT shows that it is the whole options line.
        Has("OPTIONS NO_GLIT" & vbCrLf)
        ' the other output options each re-run the simulation without an error
        For Each rb As RadioButton In {sim.optWave0, sim.optWave2, sim.optWave3, sim.optWave4, sim.optSW}
            ' Each radio button selects a mode in turn; each check box is flipped once.
            rb.Checked = True
        Next
        For Each cb As CheckBox In {sim.cbFormatC, sim.cbComments, sim.cbExpandHex, sim.cbFormatOnly}
            cb.Checked = Not cb.Checked
        Next
        ' Back to the first mode, whose result shows C as edited.
        sim.optWave1.Checked = True
        Assert.Contains("C      00000111;", sim.txtResult.Text)
        Assert.Empty(Msgs)
    End Sub

    <Fact>
    Public Sub A_macro_block_is_named_added_to_the_library_and_placed()
        Load_Design(AND3_FROM_PARTS)
        ' Turns the loaded schematic into a block drawing.
        Run("lblBlock_Click", W.lblBlock, EventArgs.Empty)
        Assert.Contains("│ Block │", W.txtEquation.Text)
        Answer_Signals("And3blk")
        Signals_Command("Block Name")
        Answer_Signals("X" & vbLf & "Y" & vbLf & "Z")
        Signals_Command("Rename Inputs")
        Assert.Contains("│X       Y│", W.txtEquation.Text)
        Assert.Contains("│ And3blk │", W.txtEquation.Text)
        Run("lblAddToLibrary_Click", W.lblAddToLibrary, EventArgs.Empty)
        ' App_root is the copied program folder from Set_Up_Globals, where the Macros folder was
        ' created.
        Dim lib_file As String = App_root & "\Macros\And3blk.txt"
        Assert.Equal({"1", "And3blk", "X Y Z", "Y", "3", "1", "and and", "I1,I2 1,I3 2"}, File.ReadAllLines(lib_file))
        Assert.Contains("And3blk", W.PartsListBox.Items.Cast(Of String)())
        ' Back to the schematic before loading the design that uses the new part.
        Run("lblSchematic_Click", W.lblSchematic, EventArgs.Empty)
        Load_Design(AND3_DESIGN)
        Add_Part("And3blk", "1")
        Has("PARTS and And3blk conn_Y")
        Select_Output("5")
        ' The block's three inputs take A, B and the and gate's output 3.
        Answer_Signals("A" & vbLf & "B" & vbLf & "3")
        Press(Keys.Space)
        Select_Output(">>")
        Answer_Signals("5")
        ' Space with ">>" selected connects the output pin to net 5.
        Press(Keys.Space)
        W.cmdDoIt.PerformClick()
        Has("NETLIST 1,2 1,2,3 5")
        ' A and B and (A and B) equals A and B, so Y is 00010001, as in the design's comparison
        ' word.
        Assert.Contains("Y          00010001;  output bits", MyProject.Forms.frmLDDSimWindow.txtResult.Text)
        Assert.Empty(Msgs)
    End Sub

    <Fact>
    Public Sub Part_names_and_quantities_are_parsed()
        ' "nand3=12" splits into the name "nand", 3 inputs and quantity 12; a ROM part gives the
        ' name "rom" without its data.
        Assert.Equal("12", Part_param("nand3=12", "part_qty"))
        Assert.Equal("3", Part_param("nand3=12", "part_inputs"))
        Assert.Equal("nand", Part_param("nand3=12", "part_name"))
        Assert.Equal("rom", Part_param("rom_01x", "part_name"))
        ' A quantity repeats the name that many times in the expanded list.
        Assert.Equal("inv inv inv and2", Expand_Parts("inv=3 and2"))
        Assert.Equal(12, Expand_Parts("and=12").Split(" "c).Length)
    End Sub

    <Fact>
    Public Sub Deleting_one_of_several_parts_renumbers_the_netlist()
        ' and=3 are parts 3, 4, 5; the output pin takes 5 and the second and takes 3
        Load_Design(AND3_DESIGN.Replace("PARTS and conn_Y", "PARTS and=3 conn_Y").Replace("NETLIST 1,2 3", "NETLIST 1,2 3,1 2,2 5"))
        ' Yes is queued for the confirmation box that the Delete menu item raises.
        Msg_Answers.Enqueue(DialogResult.Yes)
        Select_Output("3")
        W.DeletePartToolStripMenuItem.PerformClick()
        ' the deleted part's load gets the and's idle level, its inputs go, 4 and 5 become 3 and 4
        Has("PARTS and=2 conn_Y")
        Has("NETLIST H,1 2,2 4")
    End Sub

    <Fact>
    Public Sub Signal_names_are_checked()
        Load_Design(AND3_DESIGN)
        ' Each of the five bad lists raises one message box, which the watch timer answers with
        ' Cancel, so five are recorded.
        For Each bad As String In {New String("a"c, 33), "12", "Netlist", "a A", "D(0:1) d(1)"}
            Dim names() As String = Split_String_to_Array(bad)
            Assert.False(Run("Name_OK", bad, names), bad)
        Next
        Assert.True(Run("Name_OK", "A B(0:3) Y", Split_String_to_Array("A B(0:3) Y")))
        Assert.Equal(5, Msgs.Count)
    End Sub

    <Fact>
    Public Sub Every_shipped_example_loads_draws_and_simulates()
        ' Every .txt file under the three example folders.
        Dim examples() As String = Directory.GetFiles(App_root & "\Examples\LDD-SIM", "*.txt", SearchOption.AllDirectories)
        Assert.Equal(3, examples.Select(Function(f) Path.GetDirectoryName(f)).Distinct().Count())
        For Each f As String In examples
            Run("load_file", f)
            Assert.Contains(">>", W.txtEquation.Text)
            W.cmdDoIt.PerformClick()
            ' The file name is the failure text, so a failing example is named.
            Assert.True(MyProject.Forms.frmLDDSimWindow.txtResult.Text.Contains("Circuit Output meets the Input specification"), f)
        Next
        Assert.Empty(Msgs)
    End Sub
End Class

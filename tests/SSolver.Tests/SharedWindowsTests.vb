' Each test sets the module globals that SS_Main would set (App_root, Str_Config slots, timer
' frequency) and then drives a window through its controls, or calls private handlers by name
' through Call_Private. Handlers run synchronously, so results can be read as soon as the call
' returns. Modal windows block the calling test, so On_Shown must be armed before the call that
' shows the window. Perm_Window gives each test a fresh install folder and a fresh Permutation
' window, so no state carries over from an earlier test.
Imports System.Reflection
Imports SSolver.My

' The program keeps its state in module globals (Str_Config, App_root...), which every test class
' sets: test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The windows every tool shares (About box, Options, recent files, search) and the two generator
''' tools, run in this process through the windows' own controls and handlers after setting what
''' SS_Main sets for them.
''' </summary>
<Collection("SSolver globals")>
Public Class SharedWindowsTests

    ''' <summary>Runs act on the modal form f once it shows (ShowDialog returns when act closes it).</summary>
    Private Shared Sub On_Shown(f As Form, act As Action)
        ' ShowDialog blocks the test but keeps pumping messages, so a WinForms timer still ticks
        ' inside it; the timer polls every 100 ms until the form is visible.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                If Not f.Visible Then Return
                                ' The timer stops before act runs, so a click that closes the form
                                ' cannot be followed by a second tick that acts again.
                                tm.Stop()
                                tm.Dispose()
                                act()
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>The Permutation Generator as the start opens it, on a new install.</summary>
    Private Shared Function Perm_Window() As frmPermWindow
        Dim bin As String = Path.Combine(New_Install(), "SSolver", "bin")
        Directory.CreateDirectory(Path.Combine(bin, "Temp"))
        App_root = bin
        QueryPerformanceFrequency(QPC_Freq)
        PERM_Output_File_PathName = Path.Combine(bin, "Temp", "PERM_Out.txt")
        ' Slots 141 to 158 include the recent-file slots checked below, so clearing them drops
        ' anything left by an earlier test.
        For i As Integer = 141 To 158 : Str_Config(i) = "" : Next
        Str_Config(155) = "0" : Str_Config(156) = "0" : Str_Config(157) = "900" : Str_Config(158) = "700"
        Str_Config(76) = ""
        ' Setting the default instance to Nothing makes the next read of My.Forms create a new
        ' window instead of reusing one an earlier test left open.
        MyProject.Forms.frmPermWindow = Nothing
        Dim f As frmPermWindow = MyProject.Forms.frmPermWindow
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Perm_Go(f As frmPermWindow) As String
        ' Both handlers run to completion before returning, so txtResult already holds the report;
        ' CR is stripped so the assertions can use bare vbLf.
        Call_Private(f, "Timer1_Tick", f, EventArgs.Empty)
        Call_Private(f, "cmdDoIt_Click", f.cmdDoIt, EventArgs.Empty)
        Return f.txtResult.Text.Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub About_shows_the_version_and_OK_closes_it()
        Dim f As frmMBox = MyProject.Forms.frmMBox
        Dim text As String = "", other_buttons As Boolean = True
        On_Shown(f, Sub()
                        text = f.txtHelp.Text
                        other_buttons = f.ButtonYes.Visible Or f.ButtonCancel.Visible
                        f.ButtonOK.PerformClick()
                    End Sub)
        ' About_SS blocks until the On_Shown action clicks OK.
        About_SS()
        Assert.Contains("Version 5.5.5", text)
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Assert.False(other_buttons)
        ' With a 580-wide layout, the text box is 580 - 48 = 532 wide, and OK is centred: 290
        ' minus half its width, minus 3.
        Assert.Equal(580 - 48, f.txtHelp.Width)
        Assert.Equal(580 \ 2 - f.ButtonOK.Width \ 2 - 3, f.ButtonOK.Left)

        ' An OK/Cancel box after it shows Cancel again, beside OK, and Cancel answers Cancel.
        Dim cancel_beside_ok As Boolean = False
        On_Shown(f, Sub()
                        cancel_beside_ok = f.ButtonCancel.Visible AndAlso f.ButtonCancel.Left >= f.ButtonOK.Right
                        ' If Cancel is hidden, clicking OK still closes the box, so the test fails
                        ' on its assertions rather than hanging.
                        Call If(f.ButtonCancel.Visible, f.ButtonCancel, f.ButtonOK).PerformClick()
                    End Sub)
        MBox("Go on?", e_h.MBoxButton.OKCancel)
        Assert.True(cancel_beside_ok)
        Assert.Equal(DialogResult.Cancel, f.DialogResult)
    End Sub

    <Fact>
    Public Sub Random_Generator_Go_lists_count_numbers_of_width_digits_in_the_base()
        QueryPerformanceFrequency(QPC_Freq)
        Dim f As New frmRandWindow
        f.txtCount.Text = "50" : f.txtRandBase.Text = "16" : f.txtRandWidth.Text = "3"
        Call_Private(f, "cmdDoIt_Click", f.cmdDoIt, EventArgs.Empty)
        Dim lines() As String = f.txtResult.Text.Split(ControlChars.Lf)
        Assert.Equal("50 random numbers  base 16  width 3", lines(0))
        For i As Integer = 2 To 51
            Assert.Matches("^[0-9A-F]{3}$", lines(i))
        Next
        Assert.Equal(" (50) Random Numbers", lines(53))
        Assert.Equal("RAND", Str_Config(1))

        ' Base 37 falls outside 2 to 36, so Go writes only the error text.
        f.txtRandBase.Text = "37"
        Call_Private(f, "cmdDoIt_Click", f.cmdDoIt, EventArgs.Empty)
        Assert.Equal(" ""Base Number"" must be from 2 to 36", f.txtResult.Text.Trim(ControlChars.Lf))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Permutation_Generator_Go_with_two_option_sets_and_a_map_file()
        Dim f As frmPermWindow = Perm_Window()
        f.txtPermBase.Text = "2" : f.txtPermWidth.Text = "3"
        Dim result As String = Perm_Go(f)
        Assert.StartsWith("2^3  START-0" & vbLf & "PERMUTATIONS w/o constraints = 8", result)
        ' Base 2, width 3 gives 2^3 = 8 rows, listed in counting order from 000 to 111.
        Assert.Contains(vbLf & "000" & vbLf & "001" & vbLf & "010" & vbLf & "011" & vbLf & "100" & vbLf & "101" & vbLf & "110" & vbLf & "111" & vbLf, result)
        Assert.Contains(" (8) Permutations/Combinations", result)

        ' a spec file as Save Input writes it: base 4, width 2, map names, start-0, Sort, Unique, Space
        Dim spec(99) As String
        spec(0) = "colors"
        ' The fields go into the spec array from index 20 onward, after the name in index 0, in
        ' the order load_file reads them.
        Dim fields() As String = {"4", "2", "", "", "False", "True", "True", "False", "False", "1", "1", "True", "False", "True", "False", "0", Path.Combine(App_root, "MapFile", "Colors.txt"), ""}
        fields.CopyTo(spec, 20)
        Dim spec_file As String = Path.Combine(App_root, "colors.txt")
        File.WriteAllLines(spec_file, spec)
        Call_Private(f, "load_file", spec_file, False)
        result = Perm_Go(f)
        Assert.StartsWith("colors.txt  4^2  SORT  UNIQUE  START-0  MapFile:", result)
        ' Unique and sorted pairs from 4 colours give 4·3/2 = 6 rows, each written in map-file
        ' order with the map names.
        Assert.Contains("PERMUTATIONS with constraints = 6", result)
        Assert.Contains(vbLf & " Red Green" & vbLf & " Red Blue" & vbLf & " Red Gold" & vbLf & " Green Blue" & vbLf & " Green Gold" & vbLf & " Blue Gold" & vbLf, result)
        Assert.Contains(" (6) Permutations/Combinations", result)
    End Sub

    <Fact>
    Public Sub Options_are_saved_to_the_config_file_and_read_back_at_the_next_start()
        Dim bin As String = Path.Combine(New_Install(), "SSolver", "bin")
        App_root = bin
        ' The config path is a private shared field of SubMain, so it is set by reflection to make
        ' Save_Config write inside the temporary install.
        GetType(SubMain).GetField("SS_Config_File_PathName", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Path.Combine(bin, "SSolver_Config.txt"))
        Str_Config(1) = "RAND" : Str_Config(91) = "True" : Str_Config(92) = "5" : Str_Config(94) = "0" : Str_Config(95) = "3" : Str_Config(96) = CStr(Font_Size_SessionFixed)
        Dim f As frmOptions = MyProject.Forms.frmOptions
        On_Shown(f, Sub()
                        f.txtSpaces.Text = "6"
                        f.rbWeb.Checked = True
                        f.cbVersionCheckEna.Checked = False
                        f.txtDays.Text = "9"
                        f.ButtonOK.PerformClick()
                    End Sub)
        f.ShowDialog()
        Save_Config()                       ' as the windows do at Go and on closing

        ' All 200 slots are wiped, so every asserted value can only have come from the file
        ' Load_Config reads.
        For i As Integer = 1 To 200 : Str_Config(i) = "" : Next
        Call_Private(GetType(SubMain), "Load_Config")
        ' 91 comes from the unchecked version check, 92 from the days box, 94 from the Web radio
        ' button, and 95 from the spaces box.
        Assert.Equal({"False", "9", "1", "6"}, {Str_Config(91), Str_Config(92), Str_Config(94), Str_Config(95)})
        ' Load_Config also derives TabSize from the spaces value.
        Assert.Equal(6, TabSize)
        Assert.Equal("RAND", Str_Config(1))
    End Sub

    <Fact>
    Public Sub Recent_files_list_newest_first_without_duplicates_or_missing_files()
        Dim f As frmPermWindow = Perm_Window()
        Dim a As String = Path.Combine(App_root, "a.txt"), b As String = Path.Combine(App_root, "b.txt"), c As String = Path.Combine(App_root, "c.txt")
        For Each p As String In {a, b, c} : File.WriteAllText(p, "x") : Next
        ' Adding b again moves it to the front instead of listing it twice, giving b, c, a and
        ' leaving slot 144 empty.
        For Each p As String In {a, b, c, b} : Add_Recent_Doc(p, 141) : Next
        Call_Private(f, "File_DropDown", f.File, EventArgs.Empty)
        Assert.Equal({"1  " & b, "2  " & c, "3  " & a}, {f.mnuRecent1.Text, f.mnuRecent2.Text, f.mnuRecent3.Text})
        Assert.Equal("", Str_Config(144))

        File.Delete(c)
        ' When the menu opens, the missing c is dropped and the list closes up, so slot 143
        ' empties.
        Call_Private(f, "File_DropDown", f.File, EventArgs.Empty)
        Assert.Equal({"1  " & b, "2  " & a}, {f.mnuRecent1.Text, f.mnuRecent2.Text})
        Assert.Equal("", Str_Config(143))
    End Sub

    <Fact>
    Public Sub Search_counts_the_hits_when_Enter_is_typed()
        Dim f As frmPermWindow = Perm_Window()
        f.txtResult.Text = "abc ABC xabcabc ab"
        f.txtSearch.Text = "x"                                   ' first text after a click is skipped
        f.txtSearch.Text = "abc" & vbCrLf
        ' In "abc ABC xabcabc ab" the hits are at 0, 4, 9 and 12; counting "ABC" shows the match
        ' ignores case.
        Assert.Equal("4", f.lblSearchCount.Text)
        f.txtSearch.Text = " " & vbLf                            ' an empty search clears the count
        Assert.Equal("0", f.lblSearchCount.Text)
        f.txtSearch.Text = "x"
        f.txtSearch.Text = "bca" & vbLf                          ' Enter as a bare line feed (Mono)
        ' "bca" occurs only inside "xabcabc".
        Assert.Equal("1", f.lblSearchCount.Text)
    End Sub
End Class

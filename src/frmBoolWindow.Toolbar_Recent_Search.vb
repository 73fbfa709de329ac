Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Printing

Partial Friend Class frmBoolWindow
    Inherits System.Windows.Forms.Form

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        ' The target box follows the mouse flag rather than keyboard focus; the oversized length
        ' is meant to reach the end of any text.
        If Mouse_over_txtEquation Then
            txtEquation.SelectionStart = 0
            txtEquation.SelectionLength = 10000000
        Else
            txtResult.SelectionStart = 0
            txtResult.SelectionLength = 10000000
        End If
    End Sub

    Private Sub ComboBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.Click
        ' Opens the list on any click on the box, not only on its arrow.
        ComboBox1.DroppedDown = True
    End Sub

    Private Sub ComboBox1_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.DropDownClosed
        ' Returns focus to the result box once the list closes.
        txtResult.Focus()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If form_loaded = True Then
            Dim application_Chosen As String = ComboBox1.SelectedItem
            ' The first entry is the caption Timer1_Tick keeps showing, so choosing it opens no
            ' tool.
            If application_Chosen <> app_list(0) Then Show_Form(application_Chosen)
        End If
    End Sub

    Private Sub txtEquation_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEquation.SelectionChanged
        ' The line is 1-based from the caret's character index; the column counts from the start
        ' of that line, so a caret at index 12 on a line starting at index 10 shows Col 3.
        StatusLabel1.Text = "Ln " & FormatNumber(txtEquation.GetLineFromCharIndex(txtEquation.SelectionStart) + 1, 0) & _
                            "   Col " & (txtEquation.SelectionStart - txtEquation.GetFirstCharIndexOfCurrentLine + 1)
        ' Cut and copy need a selection; Timer1_Tick switches them off again once neither box has
        ' focus.
        CutToolStripButton.Enabled = txtEquation.SelectionLength > 0
        CopyToolStripButton.Enabled = txtEquation.SelectionLength > 0

    End Sub


    Private Sub txtResult_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResult.SelectionChanged
        StatusLabel3.Text = "Ln " & FormatNumber(txtResult.GetLineFromCharIndex(txtResult.SelectionStart) + 1, 0) & _
                    "   Col " & (txtResult.SelectionStart - txtResult.GetFirstCharIndexOfCurrentLine + 1)
        ' Only copy follows the result selection, since Timer1_Tick keeps cut and paste off while
        ' the result box has focus.
        CopyToolStripButton.Enabled = txtResult.SelectionLength > 0

    End Sub
    Private Sub mnuRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent1.Click, _
                                                                                             mnuRecent2.Click, _
                                                                                             mnuRecent3.Click, _
                                                                                             mnuRecent4.Click, _
                                                                                             mnuRecent5.Click, _
                                                                                             mnuRecent6.Click, _
                                                                                             mnuRecent7.Click, _
                                                                                             mnuRecent8.Click, _
                                                                                             mnuRecent9.Click
        ' The item text is "N  path" as built in File_DropDown, so skipping three characters
        ' leaves the path; for example "3  C:\a.txt" gives "C:\a.txt". This works only while N is
        ' a single digit.
        load_file(Mid(sender.ToString, 4))
    End Sub

    Private Sub File_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles File.DropDownOpening

        ' Blanks every slot whose file no longer exists before Flush_Empty_Docs runs from the same
        ' start index, so vanished files drop out of the menu.
        For i As Integer = Recent_Doc_Start To Recent_Doc_Start + 9
            If File_Exists(Str_Config(i), False) = False Then Str_Config(i) = ""
        Next i

        Flush_Empty_Docs(Recent_Doc_Start)

        Dim c As ToolStripItem
        Dim doc_num_str As String
        doc_num_str = ""
        For Each c In File.DropDownItems
            Dim item_name As String = c.Name
            ' Characters from position 10 onward follow the "mnuRecent" prefix and give the item's
            ' number.
            doc_num_str = Mid(item_name, 10)
            Select Case Strings.Left(item_name, 9)
                Case "mnuRecent"
                    ' mnuRecent4 maps to slot 101 + 4 - 1 = 104; an empty slot hides its item.
                    If Str_Config(Recent_Doc_Start + CInt(doc_num_str) - 1) <> "" Then
                        c.Visible = True
                        c.Text = doc_num_str & "  " & Str_Config(Recent_Doc_Start + CInt(doc_num_str) - 1)
                    Else
                        c.Visible = False
                    End If
            End Select
        Next
    End Sub


    Private Sub txtEquation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEquation.TextChanged

        If form_loaded Then
            ' Typing the loaded text back exactly disables saving again.
            Dim is_different As Boolean = Spec_Text_after_Load_or_Save <> txtEquation.Text
            SaveToolStripButton.Enabled = is_different
            mnuSave.Enabled = is_different
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Resets the tool list's caption on every tick, so it returns to the first entry after a
        ' tool was chosen.
        ComboBox1.Text = app_list(0)

        Timer1_count += 1

        ' Closes the startup form on the fifth tick and releases always-on-top on the tenth; later
        ' ticks only refresh the buttons.
        If Timer1_count = 5 Then FormStartup.Close()
        If Timer1_count = 10 Then Me.TopMost = False

        'code the enable_stuff
        cbAlign.Enabled = bq_MINIMIZE_EQUATION Or bq_INVERT_EQUATION

        SaveToolStripButton2.Enabled = txtResultText_is_not_Empty
        PrintPreviewToolStripButton2.Enabled = txtResultText_is_not_Empty

        PrintToolStripButton2.Enabled = txtResultText_is_not_Empty

        UnDoToolStripButton.Enabled = txtEquation.CanUndo
        ReDoToolStripButton.Enabled = txtEquation.CanRedo

        ' With equation focus, cut and copy stay as txtEquation_SelectionChanged set them. With
        ' result focus, copy stays as txtResult_SelectionChanged set it. With neither box focused,
        ' all three are off.
        If txtEquation_InFocus Then
            PasteToolStripButton.Enabled = True
        ElseIf txtResult_InFocus Then
            CutToolStripButton.Enabled = False
            PasteToolStripButton.Enabled = False
        Else
            CutToolStripButton.Enabled = False
            CopyToolStripButton.Enabled = False
            PasteToolStripButton.Enabled = False
        End If

    End Sub

    Private Sub txtSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.Click
        ' Clears the search box on clicks made after load while First_click is False.
        If form_loaded = True And First_click = False Then
            txtSearch.Text = ""
        End If
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        frmOptions.ShowDialog()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call textSearch(txtResult, txtSearch, lblSearchCount, form_loaded, First_click, fontSizeMem, Search_Count)
    End Sub

End Class

Imports System.IO

Partial Class frmPermWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the File menu opens, so the recent list is rechecked against the disk before
    ''' it is shown.
    ''' </summary>
    Private Sub File_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles File.DropDownOpening
        Dim I As Integer
        Dim tsi As ToolStripItem
        Dim key_name As String
        Dim mnu_index As String

        For I = Recent_Doc_Start To 150
            If Not File_Exists(Str_Config(I), False) Then  'Check if file exists.
                Str_Config(I) = ""  'If not then clear the entry (list name).
            End If
        Next I
        ' Runs only after every entry whose file is missing has been blanked.
        Call Flush_Empty_Docs(Recent_Doc_Start)

        mnu_index = ""
        For Each tsi In File.DropDownItems  'For each item on the File menu.
            key_name = tsi.Name
            ' Takes everything after the ninth character: "mnuRecent3" gives "3", which maps to
            ' slot 141 + 3 - 1 = 143. Only items with the mnuRecent prefix go on to use it, so
            ' other item names never reach CInt.
            mnu_index = Mid(key_name, 10)
            If Microsoft.VisualBasic.Left(key_name, 9) = "mnuRecent" Then
                If Not Str_Config(Recent_Doc_Start + CInt(mnu_index) - 1) = "" Then 'Is this item used?
                    'It's a menu item that is used, so make it visible, and set the text.
                    tsi.Visible = True
                    tsi.Text = mnu_index & "  " & Str_Config(Recent_Doc_Start + CInt(mnu_index) - 1)
                Else
                    'It's an empty menu item, so hide it.
                    tsi.Visible = False
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Polls on each tick instead of reacting to events, so the title and the Save state follow
    ''' file and text changes with up to one tick's delay.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim MapFile_has_been_selected As Boolean
        Dim NumberFile_has_been_selected As Boolean
        Dim title_text As String

        ComboBox1.Text = app_list(4)

        pm_Timer1_count = pm_Timer1_count + 1

        ' The count grows each tick, so the startup form closes on the fifth tick and the window
        ' stops being topmost on the tenth, each only once because later ticks pass these values.
        If pm_Timer1_count = 5 Then
            FormStartup.Close()
        End If
        If pm_Timer1_count = 10 Then
            Me.TopMost = False
        End If

        MapFile_has_been_selected = File_Exists(MapFile_Path, False)
        NumberFile_has_been_selected = File_Exists(NumberFile_Path, False)

        PERM_MapNames_and_Map_File_Exists = PERM_Option_MapNames And MapFile_has_been_selected
        PERM_Numbers_and_Number_File_Exists = PERM_Option_NumberFile And NumberFile_has_been_selected
        'Set Text for Title bar:
        title_text = ""
        If Rqmts_Spec_File_Name <> "" Then
            title_text = " PERM - " & Path.GetFileName(Rqmts_Spec_File_Name)
        Else
            title_text = " PERM"
        End If

        If PERM_MapNames_and_Map_File_Exists = True Then
            title_text = title_text & "    MapFile: " & Path.GetFileName(MapFile_Path)
        End If
        If PERM_Numbers_and_Number_File_Exists = True Then
            title_text = title_text & "    NumberFile: " & Path.GetFileName(NumberFile_Path)
        End If
        ' For example " PERM - spec.txt    MapFile: map.txt" when a spec is open and an existing
        ' map file has its option on.
        Me.Text = title_text

        Dim flag As Boolean
        flag = IsChange_to__Spec_Text_after_Load_or_Save()

        ' Both Save controls take the same flag, so they are always enabled or disabled together.
        SaveToolStripButton.Enabled = flag
        mnuSave.Enabled = flag

    End Sub

    Private Sub txtSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.Click
        ' Setting Text to empty raises TextChanged when the box held text, so the search runs
        ' again on the cleared box.
        If form_loaded = True And First_click = False Then 'On first click erase Default Text
            txtSearch.Text = ""
        End If

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call textSearch(txtResult, txtSearch, lblSearchCount, form_loaded, First_click, fontSizeMem, Search_Count)
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        ' ShowDialog is modal, so this handler waits until the options dialog closes.
        frmOptions.ShowDialog()
    End Sub

End Class

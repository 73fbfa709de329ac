#Region "Permutations form"
Partial Friend Class frmPermWindow
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Resets the permutation specification in three layers that have to stay in step: the stored
    ''' Str_Config strings, the PERM_Option flags and the visible controls. Flags are stored as the
    ''' text "True" or "False" and numbers as text such as "0", because the change check later
    ''' compares these strings directly.
    ''' </summary>
    Private Sub Clear_PERM_Options()
        Str_Config(12) = "0"
        Str_Config(13) = ""
        Str_Config(14) = "False"
        Str_Config(15) = "False"
        Str_Config(16) = ""
        Str_Config(17) = ""
        Str_Config(18) = "False"
        Str_Config(19) = "False"
        Str_Config(20) = "False"
        Str_Config(21) = "False"
        Str_Config(71) = ""
        Str_Config(72) = ""
        Str_Config(73) = "False"
        Str_Config(74) = "False"
        Str_Config(75) = "False"
        Str_Config(78) = ""
        Str_Config(79) = ""
        Str_Config(80) = "0"

        ' PERM_Option_Show starts True while cbCalculateOnly is cleared below. Every other flag
        ' starts False, and the sort mode starts at 0.
        PERM_Option_Show = True
        PERM_Option_MapNames = False
        PERM_Option_Start_at_0 = False
        PERM_Option_Start_at_1 = False
        PERM_Option_NumberFile = False
        PERM_Option_Sort = False
        PERM_Option_SortGroups = False
        PERM_Option_RevSort = False
        PERM_Option_RevSortGroups = False
        PERM_Option_Unique = False
        PERM_Option_Sum = False
        PERM_Option_Space = False
        PERM_Option_Align = False
        PERM_Option_Sort_Mode = 0

        txtPermBase.Text = ""
        txtPermWidth.Text = ""
        txtGroups.Text = ""
        txtSumLimit.Text = ""

        cbCalculateOnly.Checked = False
        cbMapNames.Checked = False
        cbStart_0.Checked = False
        cbStart_1.Checked = False
        cbNumberFile.Checked = False
        cbSort.Checked = False
        cbSortGroups.Checked = False
        cbRevSort.Checked = False
        cbRevSortGroups.Checked = False
        cbUnique.Checked = False
        cbSum.Checked = False
        cbSpace.Checked = False
        cbAlign.Checked = False
        ' The selection is set after the other controls have been cleared, so the reset always
        ' ends with this radio button chosen.
        rb10MB.Checked = True

    End Sub


    ''' <summary>
    ''' Records the baseline that IsChange_to__Spec_Text_after_Load_or_Save compares against, so it
    ''' should run right after a load or save. Only slot 0, taken from Example_Description, and
    ''' Str_Config slots 12 to 21 and 71 to 80 are copied; edits to any other slot are never
    ''' detected.
    ''' </summary>
    Private Sub Update__Spec_Text_after_Load_or_Save()
        Spec_Text_after_Load_or_Save(0) = Example_Description
        For i = 12 To 21
            Spec_Text_after_Load_or_Save(i) = Str_Config(i)
        Next i
        For i = 71 To 80
            Spec_Text_after_Load_or_Save(i) = Str_Config(i)
        Next i
    End Sub
    ''' <summary>
    ''' Returns True at the first slot that differs and skips the rest. For example, if only
    ''' Str_Config(73) has gone from "False" to "True" since the snapshot, the first loop finds
    ''' nothing and the second returns True at 73. These ranges must match the ones in
    ''' Update__Spec_Text_after_Load_or_Save, or a slot could be compared against a baseline that
    ''' was never filled.
    ''' </summary>
    Private Function IsChange_to__Spec_Text_after_Load_or_Save() As Boolean
        If Spec_Text_after_Load_or_Save(0) <> Example_Description Then Return True
        For i = 12 To 21
            If Spec_Text_after_Load_or_Save(i) <> Str_Config(i) Then Return True
        Next i
        For i = 71 To 80
            If Spec_Text_after_Load_or_Save(i) <> Str_Config(i) Then Return True
        Next i
        Return False
    End Function


    Private Sub mnuZoomDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomDecrease.Click

        ' The guard reads the size actually shown, while the step applies to fontSizeMem. Starting
        ' at 2.0, one click gives 1.25; the next click sees 1.25 < 2 and stops, so the smallest
        ' size is just under 2 points.
        If txtResult.Font.SizeInPoints < 2 Then Exit Sub
        fontSizeMem -= 0.75
        ' Each zoom builds a new regular Courier New font at fontSizeMem points, the Font
        ' constructor's default unit, so any other face or style on txtResult is replaced.
        Dim fnt As New Font("Courier New", fontSizeMem, FontStyle.Regular)
        txtResult.Font = fnt
    End Sub
    Private Sub mnuZoomIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIncrease.Click
        ' There is no upper limit: each click adds 0.75 point, so 10 becomes 10.75.
        fontSizeMem += 0.75
        Dim fnt As New Font("Courier New", fontSizeMem, FontStyle.Regular)
        txtResult.Font = fnt
    End Sub
End Class
#End Region

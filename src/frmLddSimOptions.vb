'PROGRAM:   frmLddSimOptions.vb    Expanded Options

''' <summary>
''' Reads option keywords from LddSub.spec_OPTIONS into the controls on load, mirrors each control
''' into a Boolean flag through its CheckedChanged handler, and on OK rebuilds a keyword string from
''' those flags.
''' </summary>
Friend Class frmLddSimOptions
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Upper-cased once so the case-sensitive InStr searches in the Load handler match keywords
	''' written in any case.
	''' </summary>
	Dim spec_opt As String = UCase(LddSub.spec_OPTIONS)
	''' <summary>
	''' Only the CheckedChanged handlers change these flags, and ButtonOK_Click reads the flags
	''' rather than the controls.
	''' </summary>
	Dim NoInitialize, NoGlitch, NoOutputGlitch, Wave0, Wave1, Wave2, Wave3 As Boolean

	Private Sub frmLddSimOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' InStr returns 0 when the keyword is absent, so a box is checked only if its keyword
        ' occurs anywhere; "NO_GLIT" is also found inside "NO_OUTPUT_GLIT", so that keyword alone
        ' checks both glitch boxes.
        cbNoInitialize.Checked = InStr(spec_opt, "NO_FF_INI") > 0
        cbNoGlitch.Checked = InStr(spec_opt, "NO_GLIT") > 0
        cbNoOutputGlitch.Checked = InStr(spec_opt, "NO_OUTPUT_GLIT") > 0
        ' The four radio buttons share gbTiming, so checking one clears the others; if no WAVEFORM
        ' keyword is found, all four end unchecked.
        optWave0.Checked = InStr(spec_opt, "WAVEFORM_0") > 0
        optWave1.Checked = InStr(spec_opt, "WAVEFORM_1") > 0
        optWave2.Checked = InStr(spec_opt, "WAVEFORM_2") > 0
        optWave3.Checked = InStr(spec_opt, "WAVEFORM_3") > 0
        lblNote.Text = "These settings are applied if" & vbCrLf & "Timing Format is ""Input Spec"""
    End Sub

    Private Sub frmLddSimOptions_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub cbNoInitialize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNoInitialize.CheckedChanged
        NoInitialize = cbNoInitialize.Checked
    End Sub
    Private Sub cbNoGlitch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNoGlitch.CheckedChanged
        NoGlitch = cbNoGlitch.Checked
    End Sub
    Private Sub cbNoOutputGlitch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNoOutputGlitch.CheckedChanged
        NoOutputGlitch = cbNoOutputGlitch.Checked
    End Sub

    ''' <summary>
    ''' Radio handlers fire for both the button being cleared and the one being set, so each flag
    ''' follows its own button.
    ''' </summary>
    Private Sub optWave0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave0.CheckedChanged
        Wave0 = optWave0.Checked
    End Sub
    Private Sub optWave1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave1.CheckedChanged
        Wave1 = optWave1.Checked
    End Sub
    Private Sub optWave2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave2.CheckedChanged
        Wave2 = optWave2.Checked
    End Sub
	Private Sub optWave3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave3.CheckedChanged
		Wave3 = optWave3.Checked
	End Sub

	Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
		' Keywords are appended in a fixed order, each followed by a space; for example, NoGlitch
		' and Wave2 set gives "NO_GLIT WAVEFORM_2 ".
		Dim spec_opt As String = ""
		If NoInitialize Then spec_opt &= "NO_FF_INI "
		If NoGlitch Then spec_opt &= "NO_GLIT "
		If NoOutputGlitch Then spec_opt &= "NO_OUTPUT_GLIT "
		If Wave0 Then spec_opt &= "WAVEFORM_0 "
		If Wave1 Then spec_opt &= "WAVEFORM_1 "
		If Wave2 Then spec_opt &= "WAVEFORM_2 "
		If Wave3 Then spec_opt &= "WAVEFORM_3 "
		' The main window is updated only when the rebuilt text differs from the current options
		' string.
		If spec_opt <> LddSub.spec_OPTIONS Then
            frmLddWindow.Options_Spec_Update(spec_opt)
		End If
	End Sub
End Class

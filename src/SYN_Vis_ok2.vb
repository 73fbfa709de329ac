Option Strict On
Option Explicit On
''' <summary>
''' Rejects the candidate Next_number at the current column when placing it would leave too few sink
''' columns for the parts and stimuli that must still be used. It reads the shared search counters,
''' Tag_cnt, Curr_column and Next_column. It writes only Xstims_left_to_be_used_max and the private
''' Sinks_left. True means the candidate is a NOGO; False lets the search continue.
''' </summary>
Module SYN_Vis_ok2
    ''' <summary>
    ''' Scratch count of sink columns still open; each branch recomputes it, so nothing carries
    ''' between calls.
    ''' </summary>
    Private Sinks_left As Integer
    Friend Function Xstim_or_Part_will_not_be_used(ByRef spec As SpecRecord) _
            As Boolean

        ' This check runs before any budget test. VB's And does not short-circuit, so
        ' Tag_cnt(Next_number) is read even when the filter flag is off.
        If (Filter_Enable_Out_dedic And _
             Parts_left_to_be_used = 1 And _
             Tag_cnt(Next_number) = 0 And _
             Next_number >= spec.partFirst And _
             Next_column < spec.Snk_count_totl) Then

            'No need to place XSTIM when LAST Part must be used in LAST OUT_Dedic
            Return True
        End If

        '''''''''''''''''''''''max-VERSION''''''''''''''''''''

        'use the larger of the two counts
        If Xstims_left_to_be_used_totl > Xstims_left_to_be_used_wav Then
            ' The larger count is the stricter budget. For example, 2 total and 3 waveform stimuli
            ' gives 3.
            Xstims_left_to_be_used_max = Xstims_left_to_be_used_totl
        Else
            Xstims_left_to_be_used_max = Xstims_left_to_be_used_wav
        End If


        ' Exactly one of the three branches below runs, chosen by which budgets are still above
        ' zero.
        If (Xstims_left_to_be_used_max > 0 And Parts_left_to_be_used > 0) Then

            'XSTIMS/PARTS must be used (NOGO) is current XSTIM/parts-to-be used = REMAINING sinks

            Sinks_left = spec.Snk_count_totl - Curr_column

            ' The tight case. For example, 2 stimuli plus 1 part with 3 sinks left leaves no spare
            ' column, so only a candidate that retires one of the owed items may pass.
            If (Xstims_left_to_be_used_max + Parts_left_to_be_used) = Sinks_left Then

                'IMPLEMENTED part among UNUSED parts should be placed
                If Tag_cnt(Next_number) <> 0 Then
                    Return True
                End If

                'Xstim should be placed
                If Next_number <= 3 Then
                    Return True
                End If

                'unused IMPLEMENTED part must be placed
                If Next_number >= spec.partFirst Then
                    ' With more than one part still owed, an unused part is accepted here; with
                    ' exactly one left, it is refused.
                    If (Parts_left_to_be_used <> 1) Then Return False
                    Return True
                End If

                'unused UNIMPLEMENTED part must be placed

                'If Xstim has well-formed waveform and current Xstim is unused,
                '   then this Xstim should be used (NOGO)
                If (Xstims_left_to_be_used_max = Xstims_left_to_be_used_wav And _
                     spec.Xstim_waveform_classif(Next_number) <= 0) Then
                    Return True
                End If

            End If

        ElseIf (Parts_left_to_be_used > 0) Then

            'PARTS ARE LEFT TO BE USED  BUT  NO XSTIMS ARE LEFT TO BE USED

            Sinks_left = spec.Snk_count_totl - Curr_column

            ' Only parts are owed here. For example, 2 parts and 2 open sinks means any candidate
            ' other than an unused part is refused.
            If (Parts_left_to_be_used = Sinks_left) Then

                'IMPLEMENTED part among UNUSED parts should be placed
                If Tag_cnt(Next_number) <> 0 Then
                    Return True
                End If

                'unused IMPLEMENTED part must be placed
                If Next_number >= spec.partFirst Then Return False

                'Xstim should be placed
                Return True

            End If

        ElseIf (Xstims_left_to_be_used_max > 0) Then

            'XSTIMS ARE LEFT TO BE USED  BUT  NO PARTS ARE LEFT TO BE USED

            Sinks_left = Snk_count_totl_minus_1 - Curr_column

            ' This branch counts from Snk_count_totl_minus_1. For example, Snk_count_totl_minus_1
            ' of 7 and Curr_column 5 makes the test fire when 2 stimuli remain.
            If (Xstims_left_to_be_used_max = Sinks_left) Then

                'IMPLEMENTED part among UNUSED parts should be placed
                If Tag_cnt(Next_number) <> 0 Then
                    Return True
                End If

                'unused Implemented part must be placed
                If Next_number >= spec.partFirst Then Return True

                'unused unimplemented part: If Xstim has well-formed waveform and current Xstim is unused, then this Xstim should be used (NOGO)
                If (Xstims_left_to_be_used_max = Xstims_left_to_be_used_wav And _
                     spec.Xstim_waveform_classif(Next_number) <= 0) Then Return True
            End If
        End If

        ' Reached when no budget is tight, or when the tight case found nothing to refuse.
        Return False

    End Function
End Module

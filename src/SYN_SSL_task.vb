''' <summary>
''' Enumerates strictly increasing choices of source numbers, one per row from 1 to
''' Inverter_count_totl, each taken from its row of SSL_base_list_copy up to the first 0. At the
''' last row it builds the sink stimulus lists and NOT function, resolves entries of 99 in
''' SSL_base_list, and hands the candidate to Visit_circuit.
''' </summary>
Module SYN_SSL_task
#Region "Task"

	Friend perm_number_ssl(43) As Integer

	Friend Sub Visit_SSL(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef QPC1 As Long, ByVal row As Integer)
        On Error GoTo ErrorHandler
        For SrcPrt As Integer = 1 To Src_count_active
            If SSL_base_list_copy(row, SrcPrt) = 0 Then Exit Sub
			If row = 1 Or SSL_base_list_copy(row, SrcPrt) > perm_number_ssl(row - 1) Then  'This assures that perm_number_ssl is assigned in ascending order.
				perm_number_ssl(row) = SSL_base_list_copy(row, SrcPrt)
                If row < Inverter_count_totl Then
                    Visit_SSL(spec, buff, QPC1, row + 1)
                Else
                    BUILD_Sink_Stim_list_1(spec) 'This doesn't belong here, but....  First assign non-x and non-dup to spec.Sink_Stim_list(,1)
                    BUILD_Sink_Stim_list_2(spec, 2) 'Use .Sink_Stim_list to assign x and dup to non-dup
                    BUILD_NOT_Function(spec)
                    For sink As Integer = 1 To spec.Snk_count_totl
                        For perm As Integer = 1 To (UBound(SSL_base_list, 2) - 1)
                            If Not (SSL_base_list(sink, perm) = 0) Then
                                ' The rewrite is in place, so these entries stay rewritten for
                                ' later candidates.
                                If SSL_base_list(sink, perm) = 99 Then _
                                SSL_base_list(sink, perm) = NOT_Function(SSL_sort_list(sink, perm))
                            Else
                                Exit For
                            End If
                        Next perm
                    Next sink

                    Visit_circuit(spec, buff, QPC1, 0)
                    End If
                End If
        Next SrcPrt
		Exit Sub
ErrorHandler:
		MsgBox("Visit_SSL() - " & Err.Description)
		Err.Raise(2100)
    End Sub


#End Region
End Module

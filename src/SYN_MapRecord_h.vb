''' <summary>
''' Holds MapRecord, six integers giving a next line plus first, last, minimum, maximum and
''' alignment columns.
''' </summary>
Module SYN_MapRecord_h

	'=================================================================
	Friend Structure MapRecord
		Dim Next_Line As Integer
        Dim First_col As Integer
        Dim Last_col As Integer
        Dim First_col_min As Integer
        Dim Last_col_max As Integer
        Dim Align_col As Integer
    End Structure

End Module

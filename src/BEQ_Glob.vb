''' <summary>
''' Shared constants for the bq_ algorithm: two limits on the number of variables, plus zero and one
''' typed as SByte.
''' </summary>
Module BEQ_Glob

	' (bq_ algorithm)

	' The number 10: lut param and above (must be index after silent clear of
	' quine-mccluskey matrix).
	Friend Const bq_VARIABLES_MAX_QM As Integer = 10

	' The MAX number of Boolean variables that the algorithm can handle before
	' recursion limits are exceeded.  This limit depends on the lut param
	' of the algorithm and the host memory space.
	Friend Const bq_VARIABLES_MAX_ALL As Integer = 30

	'''''''''''''''''''''''''''''''''''''''''

	Friend Const zero As SByte = 0
	''' <summary>
	''' Because they are typed SByte, these compare with SByte data without any widening conversion.
	''' </summary>
	Friend Const one As SByte = 1

End Module

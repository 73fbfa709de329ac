Imports SSolver.e_h

''' <summary>
''' Holds BufferRecord, a text cursor plus two StringBuilder buffers. Construct_StringBuilders must
''' run before either buffer is used, because a new record has both set to Nothing.
''' </summary>
Module BufferRecord_h

	'-------------------------------------------------------------------------
	' Note: Each top level or sub level SSolver procedure or function or method
	' may declare and use one or more text file buffer to hold data or so that
	' I/O will work.  Do not pass any of this information as a parameter.  It
	' is each procedure that controls the setup and reset of the contents of
	' the given text file buffer.
	'-------------------------------------------------------------------------

	' Locally allocated given blocks of text IO buffer space.

	'------------------------------------------------------------------------

	' Indices to the location of the text buffer cursor.

    Friend Structure BufferRecord

        ''' <summary>
        ''' text_io_col and text_io_row form a 1-based cursor, set to column 1 and row 1 by the
        ''' constructor method.
        ''' </summary>
        Dim text_io_col As Integer
        Dim text_io_row As Integer
        Dim StrBuf_char_count As Integer
        Dim StrBuffer As Text.StringBuilder
        Dim StrBuf_All As Text.StringBuilder

        Friend Sub Construct_StringBuilders(ByVal spec_app As apptool)

            Me.text_io_col = 1
            Me.text_io_row = 1
            Me.StrBuf_char_count = 0

            ' The capacities of 2,000 and 1,000,000 characters only reserve space; both builders
            ' grow past them on demand.
            Dim New_sb As Text.StringBuilder = New Text.StringBuilder("", 2000)
            Dim All_sb As Text.StringBuilder = New Text.StringBuilder("", 1000000)
            ' Assigning new builders replaces any earlier ones, so calling the method again
            ' discards their content.
            StrBuffer = New_sb
            StrBuf_All = All_sb

            ' "StrBuffer" has "zero" "chracters" but has a preallocated capacity
            ' before it needs to allocate more memory buffer space.
        End Sub

    End Structure

End Module

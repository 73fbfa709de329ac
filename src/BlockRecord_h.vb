Imports SSolver.e_h

''' <summary>
''' Holds BlockRecord, a plain value structure that describes one macro block. It records the macro
''' number, block name and primitive, the input and output names and counts, the part list and the
''' netlist text. Apart from Primitive, every field is a String, including the counts. Initialize
''' gives every field a defined value: the strings become empty and Primitive becomes 1, so no field
''' is left as Nothing after the call.
''' </summary>
Module BlockRecord_h

	'=================================================================

	'	Macro_number = 0
	'	Macro_Number_Index = 1

	' Program Note:

	' Discuss how the Partition_index (hdl) is actually a formatted virtual
	' block number to flag which "part" of any given Macro is a macro call.
	' for Macro "n", this Macro flag would be stored as:  "Partition_index"
	' into the encoded integer part number.  Also, consider that any operator
	' is a primitve kernal (but flattening of virtual blocks is based on un-named
	' virtual blocks that have no I/O vectors).

	'-----------------------------------------------------------------------------

	' where Macro_Number is the macro block value of the block containing
	' this part.

	' The resultant Macro_Number[part] also serves as part of a literal key to any SNIFF
	' aminisynthesizer combination based configuration.  Because of the this, the literal
	' Macro_Number[part] is matched against any macro key in the key's literal "BlockName"
	' configuration string.  This key match literal string also contains a corredponding
	' set of input and output I/O vector values.


	'---------------------------------------------------------------------------
	' Based on the new style state table (Mar. 1, 88),
	' a) set column width for "NetList" (Next_column) = 255
	' b) count each continguous NetList as 1 column, is "part"
	' c) count each comma-deleminated contiguous NetList as 1 column, is a part (PIECEWISE)
	' d) tabs in state table mean "new set of parts" (PROCS, PACK, SSOLVER)
	' e) width of table is MAX.ALL("parts" from a+c+d)
	' f) NetList does NOT include comma, colons, etc.  All middle two of three
	'   parts sections must be denoted between 1 and N commas, "N" being the column width (parts).
	' g) if in 3rd section, then fourth field is NetList;
	' h) if in 3nd section, then not permitted to see 2nd section delimeter, i.e. no ":".
	'   If bewteen comma delimeters if any.  If it see input-output section delimter ":"
	'   then an old style state table with work, but new style state tables will be
	'   considered to be an error.
	' i) 3rd Section, since only 1 part means only 1 delimeter.  The one tab must separate 2nd from 3rd
	'  part sections, so only the 2nd and 4th fields are used (and displayed).
	' j) symbolic Part_count eventually will be stored as integer (ordering as integer)
	' k) the "recall" of "macro number" has not been fully implemented in the code.  It should
	' be.  Also, keep Partition_index a boolean variable.  Do not change to add Macro_number
	' as a part of partition_index (integer).  No module syntax method to allow this.
	' l) SPP needs to handle the processing of "old style" state tables with "new style"
	' state tables (to a limited extent).  The old style state table code should be removed
	' from SPP (soft link, maybe). No commas will be allowed in "old style" state tables.
	' m) when a State table containing embedded Macro partition calls (other netlist)
	' is normalize inside SPP, then do not call "Partition all..." unless the row group
	' has been set accordingly, or use the old App procedure method (select bits inside group).
	' The "para" Macro call should be place in Host_signal_name, though this will now be used
	' in SSolver as an External_flag also.
	'---------------------------------------------------------------------------
	' Here can be used: Analysis_method, Print_state_table_2D  (mode = "gateset" now for "State Based")
	' Maximum number of Machines set fixed to 1 "state variable on rows",
	' Syn_solve = M state, 1 row is an "iterate" method (several primitives)

	'=================================================================

    Friend Structure BlockRecord

        ''' <summary>
        ''' Macro_number is held as a String, unlike Primitive, so it is compared and stored as
        ''' text.
        ''' </summary>
        Dim Macro_number As String
        Dim Primitive As Integer
        Dim Block_name As String
        Dim Input_names As String
        Dim Output_names As String
        ''' <summary>
        ''' Input_count and Output_count are Strings, so any arithmetic or range test on them needs
        ''' a conversion by the caller, and an empty string converts to no number.
        ''' </summary>
        Dim Input_count As String
        Dim Output_count As String
        ''' <summary>
        ''' Parts and Netlist hold raw text; nothing in this structure parses or checks them.
        ''' </summary>
        Dim Parts As String
        Dim Netlist As String

        ''' <summary>
        ''' BlockRecord is a value type, so Initialize must be called on the stored variable or
        ''' array element itself. Calling it on a copy, such as the loop variable of a For Each over
        ''' an array of records or a value returned by a property, resets only the copy and leaves
        ''' the stored record unchanged.
        ''' </summary>
        Friend Sub Initialize()
            ' Set every field of the block record to its starting value.

            Me.Macro_number = ""
            ' Primitive starts at 1 rather than the Integer default of 0; 1 lies inside the 1 to
            ' 10 range that the trace code uses without clamping.
            Me.Primitive = 1
            Me.Block_name = ""
            Me.Input_names = ""
            Me.Output_names = ""
            Me.Input_count = ""
            Me.Output_count = ""
            Me.Parts = ""
            Me.Netlist = ""
        End Sub

    End Structure

End Module

''' <summary>
''' Holds Glitch_or_Osc_info_record, which pairs a change count with a glitch code string. No code
''' here reads or writes either field, so their meaning is set only by the code that uses the
''' record.
''' </summary>
Module SYN_GlitchRecord_h
	'=================================================================

	'=================================================================
	' Relocate to future Sim: vertex/edge oper_desc timing mapping construct.

	' The data contruct is the oper timing model of the time of arrival of input
	' events are marked on the incident and exident vertices.
	' In terms of asynchronous events in digital circuits.

	' A time epoch is the time of all the data values for the group of
	' evnts coming into switching gates by way of a driving arc tail vertex
	' to a connected arc head/tip vertex.

	' The an async vertex edge event as a tripple:

	' <initial_time_epoch, final_time_epoch, vertex_value>

	'----------------------------------------------------------------

    Friend Structure Glitch_or_Osc_info_record
        ''' <summary>
        ''' Change_count is a plain counter. As with any Integer field of a new structure, it starts
        ''' at 0, while Glitch_char starts as Nothing until something assigns it.
        ''' </summary>
        Dim Change_count As Integer

		' Glitch_Char values:
		' Zeroed is a Boolean (data path state at any value) "Don't Care",
		' Oned is a Boolean (data path state only at value 1) Output Bit "doesn't care".
		' Tm is a zeroed then to oned.
		' Td is a oned then to zeroed.
		' Glitch early 'GD
		' Glitch late 'GQ
		' Glitch NOT '
		' Espace or ex-or function '^
		' '_' or ' ' Ambiguous (racing prohibited)

		' '*' or Racing is Never Occurs.

		Dim Glitch_char As String

		' The above period is used to denote "don't care" to find useful tests with
		' glitches or logically masked output values.
		' A Period (don't care) is also used in place of (racing) to show a stable output
		' when an input is causing a VHDL translated literal '0' or '1' to change value.

	End Structure

End Module

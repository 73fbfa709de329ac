''' <summary>
''' Holds InPinRecord, which describes one input pin: the details of the part and gate it belongs
''' to, whether it inverts, its pin name code and the output number it links to.
''' </summary>
Module SYN_InPinRecord_h

	'=================================================================
	' Parameter meanings added.

	' Inverts is they invert the logic class gate state value,
	' "Pin name" is the branch path name-type based on the input sequence of all
	' given and unique pin names of the rooted logic class oper node, and "Output_number"
	' is the head vertex of the branch path in the overall rooted graph model of the circuit.
	'=================================================================
    Friend Structure InPinRecord
        Dim Logic_class As Integer
        Dim Primitive As Integer
		Dim Duplicate_part As Integer
		Dim Permute_mode As Integer
		Dim Input_count As Integer
		Dim Position As Integer
        Dim First_input_col As Integer
        Dim Last_input_col As Integer
        ''' <summary>
        ''' When the forward trace reads this field, a True value flips the inversion parity it
        ''' carries along the path.
        ''' </summary>
        Dim Inverts As Boolean
		''' <summary>
		''' Pin_name is an integer code rather than text; the forward trace sets FF_data_pin_found
		''' when the value is 1.
		''' </summary>
		Dim Pin_name As Integer
		Dim Output_number As Integer
		Dim Part_number As Integer
		Dim Part_number_bit As Integer
    End Structure

End Module

''' <summary>
''' Holds PartRecord, the data for one part: permutation orders, name, logic class, primitive,
''' inversion, part-count range, MSI details, sub-part counts and ROM data.
''' </summary>
Module SYN_PartRecord_h

    Friend Structure PartRecord
        Dim Pts_Permute_order As Integer
		Dim Ckt_Permute_order As Integer
		Dim Name_ As String
		Dim Logic_class As Integer
		Dim Primitive As Integer
		Dim Inverts As Boolean
		''' <summary>
		''' Part_count_op is text, while the bounds it goes with are integers.
		''' </summary>
		Dim Part_count_op As String
		Dim Part_count_lo As Integer
		Dim Part_count_hi As Integer
		Dim Input_count As Integer
		Dim MSI_Name As String
		Dim MSI_Input_nl As String
		Dim MSI_Output_count As Integer
		Dim MSI_Primitive As Integer
		Dim SubPart_count As Integer
		Dim Subpt_cnt_total As Integer
		Dim SubPartID As Integer
        Dim Rom_data As String

    End Structure

End Module

Module SYN_is
    ''' <summary>
    ''' Copies every argument into the matching field of A in one call. The other parameters are
    ''' ByRef, but only A is written.
    ''' </summary>
    Friend Sub is_Assign_IPR(ByRef A As InPinRecord, ByRef Logic_class As Integer, ByRef Primitive As Integer, ByRef Duplicate_part As Integer, ByRef Permute_mode As Integer, ByRef Input_count As Integer, ByRef Position As Integer, ByRef First_input_col As Integer, ByRef Last_input_col As Integer, ByRef Inverts As Boolean, ByRef Pin_name As Integer, ByRef Output_number As Integer, ByRef Part_number As Integer, ByRef Part_number_bit As Integer)
        With A : .Logic_class = Logic_class : .Primitive = Primitive : .Duplicate_part = Duplicate_part : .Permute_mode = Permute_mode : .Input_count = Input_count : .Position = Position
            .First_input_col = First_input_col : .Last_input_col = Last_input_col : .Inverts = Inverts : .Pin_name = Pin_name : .Output_number = Output_number : .Part_number = Part_number : .Part_number_bit = Part_number_bit : End With
    End Sub
    ''' <summary>
    ''' Fills all eighteen fields of a PartRecord from its arguments, with Rom_data last. No
    ''' argument is changed.
    ''' </summary>
    Friend Sub is_Assign_PR(ByRef A As PartRecord, ByRef Pts_Permute_order As Integer, ByRef Ckt_Permute_order As Integer, ByRef Name_ As String, ByRef Logic_class As Integer, ByRef Primitive As Integer, ByRef Inverts As Boolean, ByRef Part_count_op As String, ByRef Part_count_lo As Integer, ByRef Part_count_hi As Integer, ByRef Input_count As Integer, ByRef MSI_Name As String, ByRef MSI_Input_nl As String, ByRef MSI_Output_count As Integer, ByRef MSI_Primitive As Integer, ByRef SubPart_count As Integer, ByRef Subpt_cnt_total As Integer, ByRef SubPartID As Integer, ByRef Rom_data As String)
        With A : .Pts_Permute_order = Pts_Permute_order : .Ckt_Permute_order = Ckt_Permute_order : .Name_ = Name_ : .Logic_class = Logic_class : .Primitive = Primitive : .Inverts = Inverts : .Part_count_op = Part_count_op
            .Part_count_lo = Part_count_lo : .Part_count_hi = Part_count_hi : .Input_count = Input_count : .MSI_Name = MSI_Name : .MSI_Input_nl = MSI_Input_nl : .MSI_Output_count = MSI_Output_count : .MSI_Primitive = MSI_Primitive : .SubPart_count = SubPart_count : .Subpt_cnt_total = Subpt_cnt_total : .SubPartID = SubPartID
            .Rom_data = Rom_data : End With
    End Sub
    ''' <summary>
    ''' Sets strp(A) through strp(B) inclusive to fill, and changes nothing when B is less than A.
    ''' Example: A = 2 and B = 4 write three elements. Both bounds must lie within strp.
    ''' </summary>
    Friend Sub is_Assign_ab_Fill(ByRef strp() As Integer, ByRef A As Integer, ByRef B As Integer, ByRef fill As Integer)
        For I As Integer = A To B : strp(I) = fill : Next
    End Sub
End Module

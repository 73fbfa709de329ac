Option Strict On
Option Explicit On

Imports SSolver.SYN_Globals_h

''' <summary>
''' Defines the record for one signal and a field-by-field copy of it. Initialize gives a record
''' default values and a waveform Vector filled with Lx, sized from the tic maximum. CopySrcRecord
''' then writes into an existing Vector, so the destination must be initialized first.
''' </summary>
Module SYN_SrcRecord_h

    Friend Const Number_of_IO_clock_tics_max As Int32 = 1024

    Friend Structure SrcRecord
        Dim Name_ As String     '100 chars max? -- xxx = no cross reference tag
        Dim Group_Name As String
        Dim Logic_class As Int32    'state machine gate type (0, 1 = comb, 2 = async, 3 = sync)
        Dim Primitive As Int32      'binary form  -- from parts gate
        Dim Input_count As Int32    '0 input count for ckta, ckt; 1 for buf, i_ip; 2 for inv, and2, nand2, or2, nor2 -- from parts
        Dim First_input_col As Int32
        Dim Last_input_col As Int32
        Dim Signal_type As Int32
        Dim Vector() As Int32
        Dim Vector_length As Int32
        Dim Mem_data() As Int32
        Friend Sub Initialize()
            Name_ = ""
            Group_Name = ""
            Logic_class = 0
            Primitive = 1       '-- normally 1, as not used in most parts
            Input_count = 0
            First_input_col = 0
            Last_input_col = 0
            Signal_type = 0
            ' An upper bound of 1025 gives indexes 0 to 1025, one past the 1024 maximum. Mem_data
            ' is not allocated here.
            ReDim Vector(Number_of_IO_clock_tics_max + 1)
            For i As Int32 = 0 To UBound(Vector)
                Vector(i) = SYN_Globals_h.Lx
            Next
            Vector_length = 0
        End Sub
    End Structure

    Friend Sub CopySrcRecord(ByVal src As SrcRecord, ByRef dest As SrcRecord)
        dest.Name_ = src.Name_
        dest.Group_Name = src.Group_Name
        dest.Logic_class = src.Logic_class
        dest.Primitive = src.Primitive
        dest.Input_count = src.Input_count
        dest.First_input_col = src.First_input_col
        dest.Last_input_col = src.Last_input_col
        dest.Signal_type = src.Signal_type
        ' Copies element by element into dest.Vector instead of sharing the array, so dest.Vector
        ' must already exist with at least src's upper bound. Mem_data is not copied.
        For i As Int32 = 0 To UBound(src.Vector)
            dest.Vector(i) = src.Vector(i)
        Next
        dest.Vector_length = src.Vector_length
    End Sub

End Module

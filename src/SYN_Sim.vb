Option Strict Off
Option Explicit On
''' <summary>
''' Simulates a gate-level circuit tick by tick over the expected output waveforms and decides
''' whether it meets them. SIMULATE either runs a single pair of passes or, when flip-flops exist,
''' hands off to Simulate_InitializationLoops, which repeats the pair once per flip-flop start
''' pattern. Each pass is Simulate_nth_cut: it settles the start state through
''' Initialize_clocked_flip_flops_to_01x, then for every tick applies stimuli, re-evaluates all
''' parts until nothing changes and compares the settled output with the expected one. The first
''' pass only checks; the second (Simulate_2nd_cut) also stores each part's settled level per tick
''' and counts changes, for glitch and rise/fall checks. Gates resolve through the mask-indexed
''' tables below, flip-flops through SYN_Sim_tabl, and ROM, RAM and ALU parts through sim_Memory,
''' with all working state and results held in the SpecRecord passed by reference.
''' </summary>
Module SYN_Sim
    ''' <summary>
    ''' Operands, select code and result of the ALU. sim_Memory fills them on the first of the ten
    ''' ALU sub-part calls and the next nine reuse them; F is the result after negative values are
    ''' moved into the 0..255 range.
    ''' </summary>
    Dim A, B, S, F As Integer
    ''' <summary>
    ''' Overflow flag of the last ALU operation. It is cleared whenever a select code is decoded and
    ''' is reported by the tenth sub-part.
    ''' </summary>
    Dim OVF As Boolean

    ''' <summary>
    ''' Buffer output for each input level, indexed by the level value itself; every one of the
    ''' eleven entries gives back the same level it is indexed by.
    ''' </summary>
    Private Gate_Lookup_array_buf() As Integer = {L0, L1, Lx, Lr, Sh, Lf, Sl, Su, Oz, L_R, L_F}
    ''' <summary>
    ''' Inverter output, with the same indexing as the buffer array. L0 and L1, Lr and Lf, Sh and
    ''' Sl, and L_R and L_F swap places, while Lx, Su and Oz pass through unchanged.
    ''' </summary>
    Private Gate_Lookup_array_inv() As Integer = {L1, L0, Lx, Lf, Sl, Lr, Sh, Su, Oz, L_F, L_R}

    ''' <summary>
    ''' One power-of-two bit per input level for AND and NAND. An evaluation ORs the bits of all
    ''' inputs into one mask, so the mask records which levels are present and not how often each
    ''' occurs. The mask ranges over 0..511 and indexes the 512-entry tables below.
    ''' </summary>
    Private And_table_inx() As Integer = {256, 1, 64, 32, 4, 16, 2, 8, 128}
    ''' <summary>
    ''' AND result by mask, laid out so that the highest set bit decides: entries 256..511 give L0,
    ''' 128..255 Oz, 64..127 Lx, 32..63 Lr, 16..31 Lf, 8..15 Su, 4..7 Sh and 2..3 Sl. Entry 1 gives
    ''' L1, and entry 0, reached when no input was read, gives Lx. For example, inputs contributing
    ''' bits 1 and 4 form mask 5 and yield Sh.
    ''' </summary>
    Private And_table() As Integer = {
        Lx, L1, Sl, Sl, Sh, Sh, Sh, Sh, Su, Su, Su, Su, Su, Su, Su, Su,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0}
    ''' <summary>
    ''' NAND counterpart of And_table, with the same mask layout and priority and only the outcome
    ''' levels inverted: entry 1 gives L0, 2..3 Sh, 4..7 Sl, 16..31 Lr, 32..63 Lf and 256..511 L1,
    ''' while the Su, Lx and Oz ranges stay the same.
    ''' </summary>
    Private Nand_table() As Integer = {
        Lx, L0, Sh, Sh, Sl, Sl, Sl, Sl, Su, Su, Su, Su, Su, Su, Su, Su,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1}

    ''' <summary>
    ''' Bits per level for OR and NOR. They are the And_table_inx values with the first two entries
    ''' swapped, so bit 256, which decides the result on its own, moves to the second level and bit
    ''' 1 moves to the first. The other seven levels keep their bits and therefore the same priority
    ''' as in AND.
    ''' </summary>
    Private Or_table_inx() As Integer = {1, 256, 64, 32, 4, 16, 2, 8, 128}
    ''' <summary>
    ''' OR result by mask, with the same priority layout as And_table: 256..511 give L1, 128..255
    ''' Oz, 64..127 Lx, 32..63 Lr, 16..31 Lf, 8..15 Su, 4..7 Sh and 2..3 Sl. Entry 1 gives L0 and
    ''' entry 0 gives Lx. For example, mask 1 Or 2 = 3 gives Sl.
    ''' </summary>
    Private Or_table() As Integer = {
        Lx, L0, Sl, Sl, Sh, Sh, Sh, Sh, Su, Su, Su, Su, Su, Su, Su, Su,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1,
        L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1, L1}
    ''' <summary>
    ''' NOR result by mask: the Or_table layout with outcome levels inverted, so 256..511 give L0, 1
    ''' gives L1, 2..3 Sh, 4..7 Sl, 16..31 Lr and 32..63 Lf.
    ''' </summary>
    Private Nor_table() As Integer = {
        Lx, L1, Sh, Sh, Sl, Sl, Sl, Sl, Su, Su, Su, Su, Su, Su, Su, Su,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0,
        L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0, L0}

    ''' <summary>
    ''' Bits per level for XOR and XNOR, where the first two levels own bits 1 and 2. The evaluation
    ''' loops never OR those two in directly; they add exactly one of them according to the parity
    ''' of the inputs counted as one. The low two bits of the mask therefore carry the parity, while
    ''' every level above L1 adds its own bit.
    ''' </summary>
    Private Xor_table_inx() As Integer = {1, 2, 128, 64, 8, 32, 4, 16, 256}
    ''' <summary>
    ''' XOR result by mask, highest bit first: 256..511 give Oz, 128..255 Lx, 64..127 Lr, 32..63 Lf
    ''' and 16..31 Su. Below 16 the parity bits steer the result: mask 4 Or 1 = 5 gives Sh while 4
    ''' Or 2 = 6 gives Sl, and with no other level present mask 1 gives L0 and mask 2 gives L1.
    ''' </summary>
    Private Xor_table() As Integer = {
        Lx, L0, L1, L1, Sh, Sh, Sl, Sl, Sh, Sh, Sl, Sl, Sh, Sh, Sl, Sl,
        Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz}
    ''' <summary>
    ''' XNOR result by mask. Only the parity-driven range below 16 is inverted relative to Xor_table
    ''' (mask 1 gives L1, mask 2 gives L0, and Sh and Sl swap); the Su, Lf, Lr, Lx and Oz ranges are
    ''' identical to Xor_table.
    ''' </summary>
    Private Xnor_table() As Integer = {
        Lx, L1, L0, L0, Sl, Sl, Sh, Sh, Sl, Sl, Sh, Sh, Sl, Sl, Sh, Sh,
        Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su, Su,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf, Lf,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr, Lr,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx, Lx,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz,
        Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz, Oz}

    ''' <summary>
    ''' Position of the next ALU sub-part within its group of ten, kept across calls and passes;
    ''' sim_Memory wraps it back to 1 after 10. This module changes it only through that wrap, so
    ''' the count stays aligned only while ALU sub-parts are always evaluated in complete runs of
    ''' ten.
    ''' </summary>
    Friend alu_SubPartID As Integer = 0
    ''' <summary>
    ''' Eight-character result of the last ALU operation, most significant bit first; sub-parts 1..8
    ''' each take one character of it.
    ''' </summary>
    Dim result_bin As String = ""
    ''' <summary>
    ''' Set by the first ALU sub-part when any operand or select bit is not a clean L0 or L1, or
    ''' when a division or remainder has a zero divisor; all ten sub-parts then output Lx.
    ''' </summary>
    Dim x_found As Boolean = False

    ''' <summary>
    ''' Entry point. Without flip-flops it runs one checking pass and, if that pass works or the
    ''' netlist section is being simulated, a second recording pass. With flip-flops,
    ''' Simulate_InitializationLoops runs that same pair once per start pattern. simulateLoop_count
    ''' carries the pattern into each pass and stays 0 on the path without flip-flops.
    ''' </summary>
    Friend Sub SIMULATE(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
        Dim simulateLoop_count As Integer = 0 'Loop counter for Initialization loops
        Dim Simulate_2nd_cut As Boolean = False

        If spec.dff_available Then
            Simulate_InitializationLoops(spec, buff, simulateLoop_count, Simulate_2nd_cut)
        Else
            ' Results are reset before each pass pair because Simulate_nth_cut only ever moves
            ' them one way: Circuit_works to False and Circuit_Oscillates to True.
            spec.Circuit_works = True
            spec.Circuit_Oscillates = False
            Simulate_2nd_cut = False
            Simulate_nth_cut(spec, buff, simulateLoop_count, Simulate_2nd_cut)
            ' The recording pass is skipped when the checking pass failed, except in netlist
            ' simulation, where every kind of error is wanted for reporting. No glitch-failure
            ' argument is passed on this path, so glitches found in netlist mode here are recorded
            ' only as error strings.
            If spec.Circuit_works = True Or spec.NETLIST_Section_SIM = True Then
                Simulate_2nd_cut = True
                Simulate_nth_cut(spec, buff, simulateLoop_count, Simulate_2nd_cut)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs the pass pair once per start pattern x_case; BIT_SET on each flip-flop's list index and
    ''' the pattern decides whether that flip-flop starts at L0 or L1. FF_Initialize_SW sets the
    ''' direction and the stop rule. When it is on, patterns run upward from 0 and the first one
    ''' that works ends the search, so one good start state is enough. When it is off, patterns run
    ''' downward from X_case_end and the first failing one ends the search, so the circuit must work
    ''' from every start state.
    ''' </summary>
    Private Sub Simulate_InitializationLoops(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord, ByRef simulateLoop_count As Integer, ByRef Simulate_2nd_cut As Boolean)
        Dim Force_no_initialization_pass As Boolean = False  'This bool is used to see if there is a risk of skipping circuits like syngood
        ' Passed as InitializationLoop_Call on the first pass, so in netlist mode a mismatch or
        ' oscillation found there still ends that pass's tick loop early.
        Dim Force_ff_init_tests As Boolean = True

        Dim X_case_end As Integer
        ' Every pattern is tried only for up to eight flip-flops in simulation and up to four in
        ' synthesis; beyond that a single pattern 0 runs, and the flip-flops start at L0 or Lx
        ' instead of by bits. Initialize_clocked_flip_flops_to_01x tests the same limits again, so
        ' the two conditions must be changed together.
        If (spec.app = e_h.apptool.SIM And spec.dff_count(0) <= 8) Or (spec.app = e_h.apptool.SYN And spec.dff_count(0) <= 4) Then
            X_case_end = Initialize_Constants.BIT_ARRAY(spec.dff_count(0)) - 1  'X is set to number of FF's e.g. 4 FF's     1111 
        Else
            X_case_end = 0 'This is the case of running synthesis and there are more than 4 FF's that are just reset to zero
        End If

        Dim x_case As Integer
        Dim Ending_x_case As Integer
        Dim starting_x_case As Integer
        Dim x_case_inc As Integer

        Ending_x_case = X_case_end
        starting_x_case = 0
        x_case_inc = 1
        ' With FF_Initialize_SW off, the range is walked from X_case_end down to 0 in steps of -1.
        ' When X_case_end is 0, either direction runs exactly one pattern.
        If Not spec.FF_Initialize_SW Then
            Ending_x_case = 0
            starting_x_case = X_case_end
            x_case_inc = -1
        End If

        For x_case = starting_x_case To Ending_x_case Step x_case_inc
            ' The pattern reaches Initialize_clocked_flip_flops_to_01x through simulateLoop_count,
            ' which is passed along by reference.
            simulateLoop_count = x_case
            spec.Circuit_works = True
            spec.Circuit_Oscillates = False
            Simulate_2nd_cut = False
            Simulate_nth_cut(spec, buff, simulateLoop_count, Simulate_2nd_cut, Force_ff_init_tests)
            If spec.Circuit_works = True Or spec.NETLIST_Section_SIM = True Then
                Simulate_2nd_cut = True
                ' Force_no_initialization_pass is bound to Circuit_Fail_due_to_glitch, so in
                ' netlist mode a glitch in this second pass sets it. It is never cleared inside
                ' the loop, so a glitch in any pattern tried is kept.
                Simulate_nth_cut(spec, buff, simulateLoop_count, Simulate_2nd_cut, False, Force_no_initialization_pass)
            End If

            If spec.FF_Initialize_SW Then
                If spec.Circuit_works Then
                    Exit For
                End If
            Else
                If Not spec.Circuit_works Then
                    Exit For
                End If
            End If

        Next x_case

        ' Applied after the loop so that a netlist-mode glitch fails the circuit even when the
        ' loop ended on a working pattern.
        If Force_no_initialization_pass Then spec.Circuit_works = False
        '******End of FF initialization looping*******
    End Sub
    '******Circuit simulation (after FF initialization)****** 
    Private Sub Simulate_nth_cut(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord, _
                                 ByRef simulateLoop_count As Integer, ByRef Simulate_2nd_cut As Boolean, _
                                 Optional ByVal InitializationLoop_Call As Boolean = False, _
                                 Optional ByRef Circuit_Fail_due_to_glitch As Boolean = False)

        ' One pass over all ticks. Parts are reset to Lx and the flip-flops are settled to their
        ' start pattern; each tick then applies stimuli and clocks, settles all parts and checks
        ' the settled output. In the recording pass (Simulate_2nd_cut) the settled level of every
        ' part is also stored in its Vector, level changes are counted per part and tick in
        ' Src_glit, and rise/fall pulses and glitches are checked. Outside netlist mode the first
        ' failure exits the tick loop and leaves Tic_in_process on the failing tick; in netlist
        ' mode the first message of each kind is kept and the pass continues.
        Dim Logic_response As Integer
        Dim Circuit_osc As Boolean = False

        Dim i, j, k, num_ones, edge_inx, lvl1, lvl2, dff_inx, idx As Integer
        Dim change As Boolean

        ' Tracks, across the ticks of one pass, whether the expected output step inside the
        ' current L_R or L_F window has already been seen. It is cleared when the window closes or
        ' when an extra step fails the circuit.
        Dim Neg_pulse_found As Boolean = False

        '*****Initialize all the source and add_sig vectors to X*****
        For i = spec.partFirst To spec.partLast
            ' Every part starts the pass unknown. RAM contents are also wiped to Lx in all 256
            ' rows, so writes from an earlier pass or pattern never carry over into this one.
            spec.Source_vector_current(i) = Lx
            If spec.Source(i).Primitive = SSc_P.RAM Then
                For j = 0 To 255
                    spec.Source(i).Mem_data(j) = Lx
                Next j
            End If
        Next i

        ' With flip-flops, the start state comes from settling the circuit with forced flip-flop
        ' outputs, which also fills Source_vector_previous. Without flip-flops, only the previous
        ' vector is cleared to Lx from index 4 up, so the first settling pass starts from unknown
        ' history.
        If spec.dff_available Then
            '*********These for loops intialize the FF's to Zero, One, Or X*************
            Initialize_clocked_flip_flops_to_01x(spec, simulateLoop_count)
            '*********End of FF initialization*******
        Else
            For i = 4 To spec.partLast
                spec.Source_vector_previous(i) = Lx
            Next i
        End If

        ' Error strings are cleared only in netlist mode, because only that mode writes them.
        If spec.NETLIST_Section_SIM Then
            spec.Simulation_compare_error = ""   'kill
        End If

        ' Glitch counters are reset for every part from index 4 and every tick only on the
        ' recording pass, which is the only pass that increments them. Glitch_char defaults to g
        ' for ticks on which the part never changes.
        If Simulate_2nd_cut Then

            For i = 4 To spec.partLast
                For j = 0 To spec.Out_vector_length
                    spec.Src_glit(i, j).Change_count = 0
                    spec.Src_glit(i, j).Glitch_char = "g"
                Next j
            Next i

            If spec.NETLIST_Section_SIM Then
                spec.Simulation_R_F_error = "" 'kill
                spec.Simulation_circuit_Glitch_error = ""
                spec.Simulation_output_Glitch_error = ""
            End If
        End If

        ' Ticks run from 1 to Out_vector_length. Each tick starts from the settled state the
        ' previous tick left behind, so ticks cannot be reordered.
        For i = 1 To spec.Out_vector_length
            spec.Tic_in_process = i  'for error reporting and not exceeding Tic memory bound

            '*****Set all the sources to thier input stimulus*****
            For j = 4 To spec.xstimLast
                ' In the recording pass with HW_Mode, a stimulus that differs from its value on
                ' the previous tick counts as one change for this tick in Src_glit. Tick 1 is not
                ' counted because there is no earlier value to compare with.
                If Simulate_2nd_cut And spec.HW_Mode Then
                    If (i > 1) Then
                        If (spec.Source_vector_current(j) <> spec.Source(j).Vector(i)) Then
                            spec.Src_glit(j, i).Change_count += 1
                        End If
                    End If
                End If
                spec.Source_vector_current(j) = spec.Source(j).Vector(i)
                spec.Source_vector_next(j) = spec.Source_vector_current(j)
            Next j
            '*****Set all the master clock and OSC outputs*****
            For j = spec.partFirst To spec.partLast
                ' Reserved parts named osc2, osc4, osc6 and osc8 are free-running clocks computed
                ' from the tick number as raw 0 or 1 values. osc2 gives 0,1,0,1 for ticks 1..4 and
                ' osc4 gives 0,0,1,1 repeating; osc6 and osc8 stay low for three or four ticks and
                ' then high for as many. Other reserved parts keep their current value.
                If spec.Source(j).Logic_class = SSc_LogCl.reserved Then
                    If spec.Source(j).Name_ = "osc2" Then
                        spec.Source_vector_current(j) = ((i + 1) Mod 2) \ 1
                    ElseIf spec.Source(j).Name_ = "osc4" Then
                        spec.Source_vector_current(j) = ((i + 3) Mod 4) \ 2
                    ElseIf spec.Source(j).Name_ = "osc6" Then
                        spec.Source_vector_current(j) = ((i + 5) Mod 6) \ 3
                    ElseIf spec.Source(j).Name_ = "osc8" Then
                        spec.Source_vector_current(j) = ((i + 7) Mod 8) \ 4
                    End If
                    spec.Source_vector_next(j) = spec.Source_vector_current(j)
                End If
            Next j
            '*****Look to see if the module source value has change. If changed then process*****
            '*****module.  Any changes could effect other modules so they must be run also*****
            '*****until all changes have stopped*****
            For j = 1 To (3 * spec.Part_count_totl + 1)
                ' Settling loop. Each pass evaluates every part from the values of the previous
                ' pass: results go to Source_vector_next and are copied to current only after the
                ' whole pass. At most 3 * Part_count_totl + 1 passes run, so 10 parts allow 31. If
                ' the last allowed pass still changed something, the tick counts as oscillating.
                Dim perm_ptr As Integer

                change = False
                ' Perm_number is one flat list of driver indices for the inputs of all parts, in
                ' part order. perm_ptr restarts at 1 on each pass, and every branch below must
                ' advance it by exactly that part's input count, or every later part would read
                ' the wrong inputs.
                perm_ptr = 1
                'Look for a change
                For k = spec.partFirst To spec.partLast
                    If spec.Source(k).Logic_class = SSc_LogCl.mod_gate Then
                        If spec.Source(k).Primitive = SSc_P.INV Then
                            ' Single-input gates read one driver and map its level through the
                            ' inverter or buffer table, consuming one Perm_number slot.
                            Logic_response = Gate_Lookup_array_inv(spec.Source_vector_current(spec.Perm_number(perm_ptr)))
                            perm_ptr = perm_ptr + 1
                        ElseIf spec.Source(k).Primitive = SSc_P.AND_from_io Then
                            ' The AND mask is built from the bit of each input level. Stopping at
                            ' the first L0 only skips reading the remaining inputs; perm_ptr still
                            ' advances by the full Input_count below, so the next part's inputs
                            ' stay aligned.
                            idx = 0
                            For lvl1 = 0 To spec.Source(k).Input_count - 1
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr + lvl1))
                                If lvl2 <> L0 Then 'This speeds up processing 
                                    idx = idx Or And_table_inx(lvl2)
                                Else 'We have a zero forcing this gate to become 0 if it is an AND
                                    idx = idx Or And_table_inx(lvl2)
                                    Exit For
                                End If 'End of speed processing code
                            Next lvl1
                            ' With Input_count 0 the mask stays 0 and the result is Lx.
                            Logic_response = And_table(idx)
                            perm_ptr = perm_ptr + spec.Source(k).Input_count
                        ElseIf spec.Source(k).Primitive = SSc_P.OR_from_io Then
                            ' Same scheme as AND, using the OR bit table and stopping early at the
                            ' first L1.
                            idx = 0
                            For lvl1 = 0 To spec.Source(k).Input_count - 1
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr + lvl1))
                                If lvl2 <> L1 Then 'This speeds up processing 
                                    idx = idx Or Or_table_inx(lvl2)
                                Else 'We have a one forcing this gate to become 1 if it is an OR
                                    idx = idx Or Or_table_inx(lvl2)
                                    Exit For
                                End If 'End of speed processing code
                            Next lvl1
                            Logic_response = Or_table(idx)
                            perm_ptr = perm_ptr + spec.Source(k).Input_count
                        ElseIf spec.Source(k).Primitive = SSc_P.NAND_iop Then
                            ' NAND builds its mask exactly as AND does and differs only in the
                            ' result table.
                            idx = 0
                            For lvl1 = 0 To spec.Source(k).Input_count - 1
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr + lvl1))
                                If lvl2 <> L0 Then 'This speeds up processing 
                                    idx = idx Or And_table_inx(lvl2)
                                Else 'We have a zero forcing this gate to become 1 if it is a NAND
                                    idx = idx Or And_table_inx(lvl2)
                                    Exit For
                                End If 'End of speed processing code
                            Next lvl1
                            Logic_response = Nand_table(idx)
                            perm_ptr = perm_ptr + spec.Source(k).Input_count
                        ElseIf spec.Source(k).Primitive = SSc_P.NOR_iop Then
                            ' NOR builds its mask exactly as OR does and differs only in the
                            ' result table.
                            idx = 0
                            For lvl1 = 0 To spec.Source(k).Input_count - 1
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr + lvl1))
                                If lvl2 <> L1 Then 'This speeds up processing 
                                    idx = idx Or Or_table_inx(lvl2)
                                Else 'We have a one forcing this gate to become 0 if it is a NOR
                                    idx = idx Or Or_table_inx(lvl2)
                                    Exit For
                                End If 'End of speed processing code
                            Next lvl1
                            Logic_response = Nor_table(idx)
                            perm_ptr = perm_ptr + spec.Source(k).Input_count
                        ElseIf spec.Source(k).Primitive = SSc_P.XOR_iop Then
                            ' XOR counts inputs at L1 or Sl toward the parity and ORs in the bit
                            ' of every level above L1. It then adds the bit of L1 for odd parity
                            ' or of L0 for even parity. Unlike AND and OR, it always reads all
                            ' inputs. Example: three L1 inputs with nothing else give odd parity,
                            ' only the L1 bit, and an L1 result.
                            idx = 0
                            num_ones = 0
                            For lvl1 = 0 To spec.Source(k).Input_count - 1
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr + lvl1))
                                If (lvl2 = L1) Or (lvl2 = Sl) Then
                                    num_ones = num_ones + 1
                                End If
                                If (lvl2 > L1) Then
                                    idx = idx Or Xor_table_inx(lvl2)
                                End If
                            Next lvl1
                            num_ones = num_ones Mod 2
                            If num_ones = 1 Then
                                idx = idx Or Xor_table_inx(L1)
                            Else
                                idx = idx Or Xor_table_inx(L0)
                            End If
                            Logic_response = Xor_table(idx)
                            perm_ptr = perm_ptr + spec.Source(k).Input_count
                        ElseIf spec.Source(k).Primitive = SSc_P.XNOR_iop Then
                            ' XNOR builds the same parity mask as XOR and differs only in the
                            ' result table.
                            idx = 0
                            num_ones = 0
                            For lvl1 = 0 To spec.Source(k).Input_count - 1
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr + lvl1))
                                If (lvl2 = L1) Or (lvl2 = Sl) Then
                                    num_ones = num_ones + 1
                                End If
                                If (lvl2 > L1) Then
                                    idx = idx Or Xor_table_inx(lvl2)
                                End If
                            Next lvl1
                            num_ones = num_ones Mod 2
                            If num_ones = 1 Then
                                idx = idx Or Xor_table_inx(L1)
                            Else
                                idx = idx Or Xor_table_inx(L0)
                            End If
                            Logic_response = Xnor_table(idx)
                            perm_ptr = perm_ptr + spec.Source(k).Input_count
                        ElseIf spec.Source(k).Primitive = SSc_P.BUF Then
                            ' BUF consumes one input, like INV.
                            Logic_response = Gate_Lookup_array_buf(spec.Source_vector_current(spec.Perm_number(perm_ptr)))
                            perm_ptr = perm_ptr + 1
                        End If
                    ElseIf spec.Source(k).Logic_class = SSc_LogCl.dff_gate Then
                        'Starting lookup position from the current FF output
                        If spec.Source_vector_current(k) = L0 Then
                            ' The flip-flop lookup starts at one of three base offsets, 256 apart,
                            ' chosen by the flip-flop's present output: 6 for L0, 262 for L1 and
                            ' 518 for anything else. The inputs then add smaller offsets within
                            ' that block of DFF_Lookup_Array.
                            dff_inx = 6
                        ElseIf spec.Source_vector_current(k) = L1 Then
                            dff_inx = 262
                        Else
                            dff_inx = 518
                        End If
                        ' In the recording pass with HW_Mode, SYN_Sim_2nd.DFF_Look_up_2nd_cut
                        ' finishes the index, receiving the part, the tick, dff_inx and perm_ptr;
                        ' the inline code below runs otherwise.
                        If Simulate_2nd_cut And spec.HW_Mode Then
                            SYN_Sim_2nd.DFF_Look_up_2nd_cut(spec, k, i, dff_inx, perm_ptr)
                        Else
                            'Data input
                            lvl2 = spec.Source_vector_previous(spec.Perm_number(perm_ptr))
                            ' Data is read from Source_vector_previous, the value before this
                            ' settling pass, so a flip-flop whose clock changes in the same pass
                            ' samples data as it was before the edge. L1 adds 16 and any level
                            ' other than L0 or L1 adds 32.
                            If lvl2 <> L0 Then
                                If lvl2 = L1 Then
                                    dff_inx = dff_inx + 16
                                Else
                                    dff_inx = dff_inx + 32
                                End If
                            End If
                            perm_ptr = perm_ptr + 1
                            'Clock edge
                            lvl2 = spec.Source_vector_previous(spec.Perm_number(perm_ptr))
                            If lvl2 = L0 Then
                                edge_inx = 0
                            ElseIf lvl2 = L1 Then
                                edge_inx = 4
                            Else
                                edge_inx = 8
                            End If
                            lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr))
                            If lvl2 <> L0 Then
                                If lvl2 = L1 Then
                                    edge_inx = edge_inx + 1
                                Else
                                    edge_inx = edge_inx + 2
                                End If
                            End If
                            dff_inx = dff_inx + SYN_Sim_tabl.CK_edge_lookup_array(edge_inx)
                            perm_ptr = perm_ptr + 1
                            ' DFFR: a third input at L0 moves the index down 4, a level that is
                            ' neither L0 nor L1 moves it up 4, and L1 leaves it unchanged.
                            If spec.Source(k).Primitive = SSc_P.DFFR Then
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr))
                                If lvl2 = L0 Then
                                    dff_inx = dff_inx - 4
                                ElseIf lvl2 <> L1 Then
                                    dff_inx = dff_inx + 4
                                End If
                                perm_ptr = perm_ptr + 1
                            ElseIf spec.Source(k).Primitive = SSc_P.DFFSR Then
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr))
                                If lvl2 <> L0 Then
                                    If lvl2 = L1 Then
                                        dff_inx = dff_inx + 4
                                    Else
                                        dff_inx = dff_inx + 8
                                    End If
                                End If
                                perm_ptr = perm_ptr + 1
                                lvl2 = spec.Source_vector_current(spec.Perm_number(perm_ptr))
                                If lvl2 = L0 Then
                                    dff_inx = dff_inx - 5
                                ElseIf lvl2 = L1 Then
                                    dff_inx = dff_inx - 4
                                Else
                                    dff_inx = dff_inx - 3
                                End If
                                perm_ptr = perm_ptr + 1
                            End If
                        End If
                        ' A plain flip-flop with two inputs uses only the base, data and clock
                        ' offsets. Example: present output L0, data L1 and a clock at L0 both
                        ' before and now give 6 + 16 + CK_edge_lookup_array(0).
                        Logic_response = SYN_Sim_tabl.DFF_Lookup_Array(dff_inx)
                    ElseIf spec.Source(k).Logic_class = SSc_LogCl.reserved Then
                        ' Reserved parts, the oscillators included, are driven only by the code
                        ' above, so they report their current value and simply skip their inputs.
                        Logic_response = spec.Source_vector_current(k)
                        perm_ptr = perm_ptr + spec.Source(k).Input_count
                    ElseIf spec.Source(k).Logic_class = SSc_LogCl.mod_nport Then
                        ' ROM, RAM and ALU parts advance perm_ptr themselves inside sim_Memory.
                        sim_Memory(spec, perm_ptr, k, Logic_response)
                    Else
                        ' Any other logic class outputs L0 and skips its inputs.
                        Logic_response = L0
                        perm_ptr = perm_ptr + spec.Source(k).Input_count
                    End If

                    ' A part counts as changed when its new value differs from its current one. In
                    ' the recording pass each change adds to Src_glit for this part and tick, and
                    ' the first change stores the new level's text in Glitch_char; a Change_count
                    ' above 1 later marks a glitch.
                    If spec.Source_vector_current(k) <> Logic_response Then
                        If Simulate_2nd_cut And spec.HW_Mode Then
                            spec.Src_glit(k, i).Change_count += 1
                            If spec.Src_glit(k, i).Change_count = 1 Then
                                spec.Src_glit(k, i).Glitch_char = Level_to_String(Logic_response)
                            End If
                        End If
                        change = True
                    End If
                    spec.Source_vector_next(k) = Logic_response
                Next k
                'Set the previous vector to current vector if first time through loop
                If j = 1 Then
                    ' After the first pass of a tick, stimuli get their previous value set to this
                    ' tick's value. Until then they still hold the previous tick's value, which is
                    ' what lets flip-flops see an input clock edge on the first pass only.
                    For k = 4 To spec.xstimLast
                        spec.Source_vector_previous(k) = spec.Source_vector_current(k)
                    Next k
                End If
                ' The previous value of every part becomes the value this pass started from, and
                ' this must happen before next is copied into current.
                For k = spec.partFirst To spec.partLast
                    spec.Source_vector_previous(k) = spec.Source_vector_current(k)
                Next k
                ' Exiting here leaves change False and Source_vector_next equal to the settled
                ' state, which the code below reads as the tick's result.
                If Not change Then Exit For
                For k = spec.partFirst To spec.partLast
                    spec.Source_vector_current(k) = spec.Source_vector_next(k)
                Next k
            Next j
            ' change is still True only if the last allowed pass kept changing, so the circuit is
            ' marked as oscillating; nothing in this pass clears the flag again.
            If change Then spec.Circuit_Oscillates = True
            If Simulate_2nd_cut Then
                If Circuit_osc Then
                    sy_put_line_mgr(buff, "")
                End If
                ' Only the recording pass overwrites each part's Vector with its settled level for
                ' this tick; the rise/fall checks below read those stored levels.
                For j = spec.partFirst To spec.partLast
                    spec.Source(j).Vector(i) = spec.Source_vector_next(j)
                Next j
            End If
            ' Synthesis mode compares the single output connection with Out_vector_wkg_Sim. An
            ' expected Lx means don't care and skips both the compare and the oscillation check
            ' for this tick, while the rise/fall and glitch checks after Next_i still run.
            If spec.app = apptool.SYN Then
                If spec.Out_vector_wkg_Sim(i) = Lx Then GoTo Next_i
                If spec.Out_vector_wkg_Sim(i) <> spec.Source_vector_next(spec.Output_conn_input_numbers(0)) Then
                    spec.Circuit_works = False
                    ' Outside netlist mode the first failure ends the tick loop at once. In
                    ' netlist mode only the first message is kept, and the loop goes on unless
                    ' this is a first pass called from the initialization loop.
                    If spec.NETLIST_Section_SIM Then
                        If (spec.Simulation_compare_error) = "" Then  'kill
                            'Only want to show error if it is the simulation instance only.  Both have same breaks
                            spec.Simulation_compare_error = "Output mismatch at tic " & i  'kill
                            If InitializationLoop_Call Then Exit For   'kill
                        End If 'kill
                    Else
                        Exit For
                    End If
                End If
                If change Then
                    ' A tick that never settled fails the circuit even when its output matched.
                    spec.Circuit_works = False
                    If spec.NETLIST_Section_SIM Then
                        If (spec.Simulation_compare_error) = "" Then ''kill
                            'Only want to show error if it is the simulation instance only.  Both have same breaks
                            spec.Simulation_compare_error = "Circuit oscillation at tic " & i  'kill
                            If InitializationLoop_Call Then Exit For   'kill
                        End If ''kill
                    Else
                        Exit For
                    End If
                End If
            Else
                ' In simulation mode the tick's compare is skipped when the expected value is Lx
                ' and Output_Compare_name_last has no colon; otherwise each compared signal with a
                ' non-Lx expected value is checked.
                If Not (InStr(spec.Output_Compare_name_last, ":") = 0 And spec.Out_vector_wkg_Sim(i) = Lx) Then
                    'Verify outputs
                    Dim Out_mismatch_found As Boolean = False
                    k = 0
                    Dim BIT_ptr As Integer = 0
                    Dim Paren_index As Integer
                    ' Signals OUT_sig through OUT_sig + Output_Compare_name_count - 1 hold the
                    ' expected waveforms. The loop stops at the first mismatch, leaving k on the
                    ' failing signal and BIT_ptr on its bit for the message.
                    For j = 0 To spec.Output_Compare_name_count - 1
                        If spec.Source(spec.OUT_sig + j).Vector(i) <> Lx Then
                            'See if the name is a single name
                            If spec.Source(spec.OUT_sig + j).Name_ = spec.Source(spec.OUT_sig + j).Group_Name Then
                                If spec.Source(spec.OUT_sig + j).Vector(i) <> spec.Source_vector_next(spec.Output_conn_input_numbers(0)) Then
                                    k = j  'to be setup as activating OUT_SIG to accept name
                                    BIT_ptr = j
                                    Out_mismatch_found = True
                                    Exit For 'jump out of j pin name compare loop
                                End If
                            Else
                                Dim Paren_left_index, Paren_rite_index As Integer
                                ' For a bus bit, the index is the text between the last '(' and
                                ' the last ')' of the name, which Option Strict Off turns into an
                                ' integer. For example, q(3) gives 3 and is matched against
                                ' Output_conn_input_numbers(3).
                                Paren_left_index = InStrRev(spec.Source(spec.OUT_sig + j).Name_, "(")
                                Paren_rite_index = InStrRev(spec.Source(spec.OUT_sig + j).Name_, ")")
                                Paren_index = Mid(spec.Source(spec.OUT_sig + j).Name_, Paren_left_index + 1, Paren_rite_index - Paren_left_index - 1)
                                BIT_ptr = Paren_index
                                If spec.Source(spec.OUT_sig + j).Vector(i) <> spec.Source_vector_next(spec.Output_conn_input_numbers(Paren_index)) Then
                                    k = j  'to be setup as activating OUT_SIG to accept name
                                    Out_mismatch_found = True
                                    Exit For 'jump out of j pin name compare loop
                                End If
                            End If
                        End If
                    Next j
                    If Out_mismatch_found Then
                        spec.Circuit_works = False
                        If spec.NETLIST_Section_SIM Then
                            If (spec.Simulation_compare_error) = "" Then  'kill
                                'Only want to show error if it is the simulation instance only.  Both have same breaks
                                'The following line of code gets the output source info
                                Dim output_err_string As String
                                ' The message names the output connection, adding the bit index
                                ' only for multi-bit connections, and the expected signal whose
                                ' value differed.
                                output_err_string = spec.Output_conn_name
                                If spec.Output_conn_input_count > 1 Then output_err_string &= "(" & BIT_ptr & ")"
                                spec.Simulation_compare_error = "Output mismatch at tic " & i & ":  " & output_err_string & " != " & spec.Source(spec.OUT_sig + k).Name_ 'kill
                                If InitializationLoop_Call Then Exit For   'kill
                            End If 'kill
                        Else
                            Exit For
                        End If
                    End If
                    If change Then
                        ' As in synthesis mode, an unsettled tick fails even when every compared
                        ' bit matched.
                        spec.Circuit_works = False
                        If spec.NETLIST_Section_SIM Then
                            If (spec.Simulation_compare_error) = "" Then  'kill
                                'Only want to show error if it is the simulation instance only.  Both have same breaks
                                spec.Simulation_compare_error = "Circuit oscillation at tic " & i    'kill
                                If InitializationLoop_Call Then Exit For  'kill
                            End If ''kill
                        Else
                            Exit For
                        End If
                    End If
                End If
            End If

' Next_i is reached for every tick, including ticks skipped as don't care. The checks below run
' only in the recording pass with HW_Mode, when every part's Vector already holds its settled
' level for tick i.
Next_i:     '****************************************************************************************
            '****************************************************************************************
            'Beginning of quad pulse's rise_fall code set that lead to the tic being looked at
            '   (this section is in more than one module)
            '****************************************************************************************
            '****************************************************************************************
            If Simulate_2nd_cut And spec.HW_Mode Then 'Setup for later transmittion of 1 and 2 cycle glitches

                ' Rise/fall checks compare the expected levels on OUT_sig with the recorded level
                ' of output connection 0 at ticks i - 1 and i, so they start at tick 2. Two Lr
                ' ticks in a row forbid a 1-to-0 output step, and two Lf ticks in a row forbid a
                ' 0-to-1 step.
                If i > 1 Then
                    If spec.Source(spec.OUT_sig).Vector(i - 1) = Lr And spec.Source(spec.OUT_sig).Vector(i) = Lr Then
                        'this is the =_[last =]_ condition being viewed
                        If spec.Source(spec.Output_conn_input_numbers(0)).Vector(i - 1) = L1 And spec.Source(spec.Output_conn_input_numbers(0)).Vector(i) = L0 Then
                            'data transistion occured on first tic that matters
                            spec.Circuit_works = False
                            If spec.NETLIST_Section_SIM Then
                                If (spec.Simulation_R_F_error = "") Then  'kill
                                    spec.Simulation_R_F_error = "Incorrect =_ transition at tic " & i  'kill
                                End If 'kill
                            Else
                                Exit For
                            End If
                        End If
                    ElseIf spec.Source(spec.OUT_sig).Vector(i - 1) = Lf And spec.Source(spec.OUT_sig).Vector(i) = Lf Then
                        'this is the _=[last _]= condition being viewed
                        If spec.Source(spec.Output_conn_input_numbers(0)).Vector(i - 1) = L0 And spec.Source(spec.Output_conn_input_numbers(0)).Vector(i) = L1 Then
                            'data transistion occured on first tic that matters
                            spec.Circuit_works = False
                            If spec.NETLIST_Section_SIM Then
                                If (spec.Simulation_R_F_error = "") Then  'kill
                                    spec.Simulation_R_F_error = "Incorrect _= transition at tic " & i  'kill
                                End If 'kill
                            Else
                                Exit For
                            End If
                        End If
                    ElseIf spec.Source(spec.OUT_sig).Vector(i) = L_R Then
                        'this is the =_ condition being viewed
                        If spec.Source(spec.Output_conn_input_numbers(0)).Vector(i - 1) = L0 And spec.Source(spec.Output_conn_input_numbers(0)).Vector(i) = L1 Then
                            'data transition occured on first tic that matters (the first =_ ) 
                            'but no transition has occured yet
                            If Neg_pulse_found Then ' an extra pulse found
                                Neg_pulse_found = False
                                spec.Circuit_works = False
                                If spec.NETLIST_Section_SIM Then
                                    If (spec.Simulation_R_F_error = "") Then  'kill
                                        spec.Simulation_R_F_error = "Extra _= transition at tic " & i  'kill
                                    End If 'kill
                                Else
                                    Exit For
                                End If
                            Else
                                ' Inside an L_R window exactly one 0-to-1 output step is expected:
                                ' the first one sets Neg_pulse_found, and a second one fails the
                                ' circuit as extra.
                                Neg_pulse_found = True
                            End If
                        End If
                        ' The window closes when the next expected level, read one tick ahead, is
                        ' no longer L_R. If no step was seen by then, the circuit fails for lack
                        ' of the pulse; either way the flag is cleared for the next window.
                        If spec.Source(spec.OUT_sig).Vector(i + 1) <> L_R Then
                            'rise fall has ended.  make sure transition occured.
                            If Neg_pulse_found Then
                                Neg_pulse_found = False
                            Else
                                spec.Circuit_works = False
                                If spec.NETLIST_Section_SIM Then
                                    If (spec.Simulation_R_F_error = "") Then  'kill
                                        spec.Simulation_R_F_error = "Missing _=_ pulse at tic " & i  'kill
                                    End If 'kill
                                Else
                                    Exit For
                                End If
                            End If
                        End If
                    ElseIf spec.Source(spec.OUT_sig).Vector(i) = L_F Then
                        'this is the _= condition being viewed
                        If spec.Source(spec.Output_conn_input_numbers(0)).Vector(i - 1) = L1 And spec.Source(spec.Output_conn_input_numbers(0)).Vector(i) = L0 Then
                            'data transistion occured on first tic that matters
                            If Neg_pulse_found Then 'an extra pulse found
                                Neg_pulse_found = False
                                spec.Circuit_works = False
                                If spec.NETLIST_Section_SIM Then
                                    If (spec.Simulation_R_F_error = "") Then  'kill
                                        spec.Simulation_R_F_error = "Extra =_ transition  at tic " & i  'kill
                                    End If 'kill
                                Else
                                    Exit For
                                End If
                            Else
                                ' L_F windows mirror L_R with a single 1-to-0 step and share the
                                ' same Neg_pulse_found flag.
                                Neg_pulse_found = True
                            End If
                        End If
                        ' An L_F window closes under the same rule as an L_R window.
                        If spec.Source(spec.OUT_sig).Vector(i + 1) <> L_F Then
                            'rise fall has ended
                            If Neg_pulse_found Then
                                Neg_pulse_found = False
                            Else
                                spec.Circuit_works = False
                                If spec.NETLIST_Section_SIM Then
                                    If (spec.Simulation_R_F_error = "") Then  'kill
                                        spec.Simulation_R_F_error = "Missing =_= pulse at tic " & i  'kill
                                    End If 'kill
                                Else
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
                '****************************************************************************************
                '****************************************************************************************
                'End of quad pulse's rise_fall code set that lead to the tic being looked at
                '  (this section is in more than one module)
                '****************************************************************************************
                '****************************************************************************************

                '*****Look for circuit glitches *****************************************************************************
                If Not spec.Glitches_allowed_SW And spec.HW_Mode Then
                    ' Circuit glitch scan, run only when glitches are not allowed. The first part
                    ' whose value changed more than once during tick i fails the circuit outside
                    ' netlist mode; in netlist mode it sets Circuit_Fail_due_to_glitch instead,
                    ' which the initialization loop turns into a failure after all patterns.
                    Dim Glitch_flag As Boolean = False
                    For j = spec.partFirst To spec.partLast
                        'This code assumes initialize_x_ff SW if off.  This way all ff's are tested for critical race
                        If spec.Src_glit(j, i).Change_count > 1 Then
                            'This should flag a glitch when an x to a 0/1 has occured too
                            If spec.NETLIST_Section_SIM Then
                                Circuit_Fail_due_to_glitch = True 'kill if circuit was to fall on ff init loop
                            Else
                                spec.Circuit_works = False
                            End If
                            Glitch_flag = True
                            Exit For
                        End If
                    Next j

                    ' Outside netlist mode a glitch ends the tick loop; in netlist mode only the
                    ' first glitch message is kept.
                    If Glitch_flag Then
                        If spec.NETLIST_Section_SIM Then
                            If (spec.Simulation_circuit_Glitch_error = "") Then 'kill
                                spec.Simulation_circuit_Glitch_error = "Circuit glitch at tic " & i  'kill
                            End If 'kill
                        Else
                            Exit For
                        End If
                    End If 'kill
                End If

                '*****Look for output glitches
                If Not spec.OUT_Glitch_allowed_SW And spec.HW_Mode And spec.Src_glit(spec.Output_conn_input_numbers(0), i).Change_count > 1 Then
                    ' Output glitch check: output connection 0 changing more than once during tick
                    ' i. It is tested separately from the circuit scan, so OUT_Glitch_allowed_SW
                    ' can allow or forbid it on its own.
                    If spec.NETLIST_Section_SIM Then
                        Circuit_Fail_due_to_glitch = True 'kill if circuit was to fall on ff init loop
                    Else
                        spec.Circuit_works = False
                    End If
                    If spec.NETLIST_Section_SIM Then 'kill
                        If spec.Simulation_output_Glitch_error = "" Then  'kill
                            spec.Simulation_output_Glitch_error = "Output glitch at tic " & i & ""  'kill
                        End If  'kill
                    Else
                        Exit For
                    End If 'kill
                End If
            End If
        Next i
        'This is best, but first tic furthest should be reset apropriately after both passes
        If spec.app = apptool.SYN Then
            ' In synthesis, Tic_furthest keeps the largest tick reached before failure across
            ' passes. A pass stopping at tick 7 lifts it to at least 6, and a full run leaves
            ' Tic_in_process at Out_vector_length.
            If spec.Tic_furthest < spec.Tic_in_process - 1 Then spec.Tic_furthest = spec.Tic_in_process - 1
        End If

    End Sub


    ''' <summary>
    ''' Settles the circuit once before tick 1 with every flip-flop output forced to a fixed start
    ''' value. It uses the same gate tables and perm_ptr walk as Simulate_nth_cut but no clock
    ''' edges, data sampling or glitch counting. The settled levels stay in Source_vector_current
    ''' and Source_vector_previous as the state from which tick 1 is evaluated.
    ''' </summary>
    Private Sub Initialize_clocked_flip_flops_to_01x(ByRef spec As SpecRecord_h.SpecRecord, ByRef simulateLoop_count As Integer)
        Dim i, j, k, perm_ptr, Logic_response, num_ones As Integer
        Dim change As Boolean

        ' Stimuli take their tick 1 values, so after the first pass below their previous values
        ' equal tick 1 as well, and tick 1 shows no input clock edge.
        For i = 4 To spec.xstimLast
            spec.Source_vector_current(i) = spec.Source(i).Vector(1)
        Next i

        'Set up clock ptr 
        For i = spec.partFirst To spec.partLast
            ' Oscillator outputs start at raw 0 here, while other reserved parts keep whatever
            ' value they already hold.
            If spec.Source(i).Logic_class = SSc_LogCl.reserved Then
                If spec.Source(i).Name_ = "osc2" Then
                    spec.Source_vector_current(i) = 0
                ElseIf spec.Source(i).Name_ = "osc4" Then
                    spec.Source_vector_current(i) = 0
                ElseIf spec.Source(i).Name_ = "osc6" Then
                    spec.Source_vector_current(i) = 0
                ElseIf spec.Source(i).Name_ = "osc8" Then
                    spec.Source_vector_current(i) = 0
                End If
                spec.Source_vector_next(i) = spec.Source_vector_current(i)
            End If
        Next i

        ' At most Part_count_totl + 1 passes run, about a third of the tick loop's limit. If the
        ' circuit still changes after that, the loop just stops without flagging oscillation.
        For i = 1 To (spec.Part_count_totl + 1)
            change = False
            perm_ptr = 1
            For j = spec.partFirst To spec.partLast
                If spec.Source(j).Logic_class = SSc_LogCl.mod_gate Then
                    If spec.Source(j).Primitive = SSc_P.INV Then
                        Logic_response = Gate_Lookup_array_inv(spec.Source_vector_current(spec.Perm_number(perm_ptr)))
                        perm_ptr = perm_ptr + 1
                    ElseIf spec.Source(j).Primitive = SSc_P.AND_from_io Then
                        ' Gate evaluation repeats the tick loop's scheme, with count as the mask
                        ' and src_ptr holding an input level rather than an index.
                        Dim count, src_ptr As Integer
                        count = 0
                        For k = 0 To spec.Source(j).Input_count - 1
                            src_ptr = spec.Source_vector_current(spec.Perm_number(perm_ptr + k))
                            If src_ptr = L0 Then
                                count = count Or And_table_inx(src_ptr)
                                Exit For
                            Else
                                count = count Or And_table_inx(src_ptr)
                            End If
                        Next k
                        Logic_response = And_table(count)
                        perm_ptr = perm_ptr + spec.Source(j).Input_count
                    ElseIf spec.Source(j).Primitive = SSc_P.OR_from_io Then
                        Dim count, src_ptr As Integer
                        count = 0
                        For k = 0 To spec.Source(j).Input_count - 1
                            src_ptr = spec.Source_vector_current(spec.Perm_number(perm_ptr + k))
                            If src_ptr = L1 Then
                                count = count Or Or_table_inx(src_ptr)
                                Exit For
                            Else
                                count = count Or Or_table_inx(src_ptr)
                            End If
                        Next k
                        Logic_response = Or_table(count)
                        perm_ptr = perm_ptr + spec.Source(j).Input_count

                    ElseIf spec.Source(j).Primitive = SSc_P.NAND_iop Then
                        Dim count, src_ptr As Integer
                        count = 0
                        For k = 0 To spec.Source(j).Input_count - 1
                            src_ptr = spec.Source_vector_current(spec.Perm_number(perm_ptr + k))
                            If src_ptr = L0 Then
                                count = count Or And_table_inx(src_ptr)
                                Exit For
                            Else
                                count = count Or And_table_inx(src_ptr)
                            End If
                        Next k
                        Logic_response = Nand_table(count)
                        perm_ptr = perm_ptr + spec.Source(j).Input_count

                    ElseIf spec.Source(j).Primitive = SSc_P.NOR_iop Then
                        Dim count, src_ptr As Integer
                        count = 0
                        For k = 0 To spec.Source(j).Input_count - 1
                            src_ptr = spec.Source_vector_current(spec.Perm_number(perm_ptr + k))
                            If src_ptr = L1 Then
                                count = count Or Or_table_inx(src_ptr)
                                Exit For
                            Else
                                count = count Or Or_table_inx(src_ptr)
                            End If
                        Next k
                        Logic_response = Nor_table(count)
                        perm_ptr = perm_ptr + spec.Source(j).Input_count

                    ElseIf spec.Source(j).Primitive = SSc_P.XOR_iop Then
                        Dim count, src_ptr As Integer
                        count = 0 : num_ones = 0
                        For k = 0 To spec.Source(j).Input_count - 1
                            src_ptr = spec.Source_vector_current(spec.Perm_number(perm_ptr + k))
                            If (src_ptr = L1) Or (src_ptr = Sl) Then num_ones += 1
                            If (src_ptr > L1) Then count = count Or Xor_table_inx(src_ptr)
                        Next k
                        num_ones = num_ones Mod 2
                        If num_ones = 1 Then
                            count = count Or Xor_table_inx(L1)
                        Else
                            count = count Or Xor_table_inx(L0)
                        End If
                        Logic_response = Xor_table(count)
                        perm_ptr = perm_ptr + spec.Source(j).Input_count
                    ElseIf spec.Source(j).Primitive = SSc_P.XNOR_iop Then
                        Dim count, src_ptr As Integer
                        count = 0 : num_ones = 0
                        For k = 0 To spec.Source(j).Input_count - 1
                            src_ptr = spec.Source_vector_current(spec.Perm_number(perm_ptr + k))
                            If (src_ptr = L1) Or (src_ptr = Sl) Then num_ones += 1
                            If (src_ptr > L1) Then count = count Or Xor_table_inx(src_ptr)
                        Next k
                        num_ones = num_ones Mod 2
                        If num_ones = 1 Then
                            count = count Or Xor_table_inx(L1)
                        Else
                            count = count Or Xor_table_inx(L0)
                        End If
                        Logic_response = Xnor_table(count)
                        perm_ptr = perm_ptr + spec.Source(j).Input_count
                    ElseIf spec.Source(j).Primitive = SSc_P.BUF Then
                        Logic_response = Gate_Lookup_array_buf(spec.Source_vector_current(spec.Perm_number(perm_ptr)))
                        perm_ptr = perm_ptr + 1
                    End If
                ElseIf spec.Source(j).Logic_class = SSc_LogCl.dff_gate Then
                    ' Flip-flops ignore their inputs here. Within the pattern limits, each one
                    ' takes L0 or L1 from BIT_SET of its list index and the pattern
                    ' simulateLoop_count. Beyond those limits all of them start at L0 when
                    ' FF_Initialize_SW is on and at Lx when it is off.
                    If spec.app = apptool.SIM And spec.dff_count(0) <= 8 Or spec.app = apptool.SYN And spec.dff_count(0) <= 4 Then
                        If Not BIT_SET(spec.Dff_First_Parts_list_index(j - spec.xstimLast), simulateLoop_count) Then
                            Logic_response = L0
                        Else
                            Logic_response = L1
                        End If
                    ElseIf spec.FF_Initialize_SW Then
                        Logic_response = L0
                    Else
                        Logic_response = Lx
                    End If

                    perm_ptr = perm_ptr + spec.Source(j).Input_count '(j is current Part_numbered that DFF is on)
                ElseIf spec.Source(j).Logic_class = SSc_LogCl.reserved Then
                    Logic_response = spec.Source_vector_current(j)
                    perm_ptr = perm_ptr + spec.Source(j).Input_count
                ElseIf spec.Source(j).Logic_class = SSc_LogCl.mod_nport Then
                    sim_Memory(spec, perm_ptr, j, Logic_response)
                Else
                    Logic_response = L0
                    perm_ptr = perm_ptr + spec.Source(j).Input_count
                End If
                ' change records whether any forced or gate output moved in this pass; the state
                ' counts as settled after a full pass with no change.
                If spec.Source_vector_current(j) <> Logic_response Then
                    change = True
                End If
                spec.Source_vector_next(j) = Logic_response
            Next j
            'Set the previous vector to current vector if first time through loop
            If i = 1 Then
                ' As in the tick loop, stimuli get their previous values only after the first
                ' pass.
                For j = 4 To spec.xstimLast
                    spec.Source_vector_previous(j) = spec.Source_vector_current(j)
                Next j
            End If
            For j = spec.partFirst To spec.partLast
                spec.Source_vector_previous(j) = spec.Source_vector_current(j)
            Next j
            If Not change Then
                Exit For
            Else
                For j = spec.partFirst To spec.partLast
                    spec.Source_vector_current(j) = spec.Source_vector_next(j)
                Next j
            End If

        Next i

    End Sub

    '******ROM, RAM and ALU parts******
    Private Sub sim_Memory(ByRef spec As SpecRecord_h.SpecRecord, ByRef P_inx As Integer, ByVal k As Integer, ByRef Logic_response As Integer)
        ' Evaluates one ROM, RAM or ALU part and advances P_inx, the caller's perm_ptr by
        ' reference, past the part's inputs. Address and operand bits are read from the highest
        ' input index down, so the first character of each bit string is the most significant bit.
        ' Any input that is not L0 or L1 turns the whole value into x and the output into Lx.
        Dim bit_inx, lvl As Integer
        Dim rom_bin As String
        Dim rom_addr As Integer
        Dim ram_bin As String
        Dim ram_addr As Integer

        ' ROM: input 0 must be L0 for a read, and any other level gives Lx. Inputs Input_count - 1
        ' down to 1 form the address. Example: with Input_count 4 and inputs 3, 2, 1 at L1, L0,
        ' L1, the string is 101, row 5 of Mem_data.
        If spec.Source(k).Primitive = SSc_P.ROM Then
            If spec.Source_vector_current(spec.Perm_number(P_inx)) <> L0 Then
                Logic_response = Lx
            Else
                rom_bin = ""
                For bit_inx = spec.Source(k).Input_count - 1 To 1 Step -1
                    lvl = spec.Source_vector_current(spec.Perm_number(P_inx + bit_inx))
                    If lvl = L1 Then
                        rom_bin &= "1"
                    ElseIf lvl = L0 Then
                        rom_bin &= "0"
                    Else
                        ' An unknown address bit replaces the partial string with x and stops the
                        ' loop, so a real bit pattern is never mistaken for the marker.
                        rom_bin = "x"
                        Exit For
                    End If
                Next bit_inx
                If rom_bin = "x" Then
                    Logic_response = Lx
                Else
                    rom_addr = Binary_to_Decimal(rom_bin)
                    Logic_response = spec.Source(k).Mem_data(rom_addr)
                End If
            End If
            P_inx = P_inx + spec.Source(k).Input_count
        ElseIf spec.Source(k).Primitive = SSc_P.RAM Then
            If spec.Source_vector_current(spec.Perm_number(P_inx)) <> L0 Then
                Logic_response = Lx
            Else
                ram_bin = ""
                For bit_inx = spec.Source(k).Input_count - 3 To 1 Step -1
                    lvl = spec.Source_vector_current(spec.Perm_number(P_inx + bit_inx))
                    If lvl = L1 Then
                        ram_bin &= "1"
                    ElseIf lvl = L0 Then
                        ram_bin &= "0"
                    Else
                        ram_bin = "x"
                        Exit For
                    End If
                Next bit_inx
                ' ram_addr is computed only for a clean address, and the x check below keeps it
                ' from being used otherwise.
                If ram_bin <> "x" Then
                    ram_addr = Binary_to_Decimal(ram_bin)
                End If
                If ram_bin = "x" Then
                    Logic_response = Lx
                ElseIf spec.Source_vector_current(spec.Perm_number(P_inx + spec.Source(k).Input_count - 1)) = L1 Then
                    'Read
                    Logic_response = spec.Source(k).Mem_data(ram_addr)
                ElseIf spec.Source_vector_current(spec.Perm_number(P_inx + spec.Source(k).Input_count - 1)) = L0 Then
                    'Write
                    Logic_response = Lx
                    ' The write changes Mem_data immediately, so a later read in the same tick
                    ' sees the new level. The contents persist across ticks until Simulate_nth_cut
                    ' wipes them at the start of the next pass.
                    spec.Source(k).Mem_data(ram_addr) = spec.Source_vector_current(spec.Perm_number(P_inx + spec.Source(k).Input_count - 2))
                Else
                    Logic_response = Lx
                End If
            End If
            P_inx = P_inx + spec.Source(k).Input_count
        ElseIf spec.Source(k).Primitive = SSc_P.ALU Then
            ' ALU: the part is evaluated as ten consecutive sub-parts sharing alu_SubPartID.
            ' Sub-part 1 reads A from inputs 7..0, B from 15..8 and the select code S from 19..16
            ' and computes F. Sub-parts 1..8 output the result bits, most significant first,
            ' sub-part 9 the zero flag and sub-part 10 the overflow flag.
            Dim alu_bin As String = ""
            ' The counter wraps from 10 back to 1, which starts a new ALU group.
            If alu_SubPartID >= 10 Then
                alu_SubPartID = 0
            End If
            alu_SubPartID = alu_SubPartID + 1
            If alu_SubPartID = 1 Then
                ' x_found is cleared only by sub-part 1, so an unknown input seen there makes all
                ' ten sub-parts output Lx.
                x_found = False
                'Operand A
                For bit_inx = 7 To 0 Step -1
                    lvl = spec.Source_vector_current(spec.Perm_number(P_inx + bit_inx))
                    If lvl = L1 Then
                        alu_bin &= "1"
                    ElseIf lvl = L0 Then
                        alu_bin &= "0"
                    Else
                        alu_bin = "x"
                        Exit For
                    End If
                Next bit_inx
                If alu_bin = "x" Then
                    x_found = True
                Else
                    A = Binary_to_Decimal(alu_bin)
                    ' Operands are 8-bit two's complement: 11111110 reads as 254 and becomes -2,
                    ' so A and B lie in -128..127.
                    If A >= 128 Then
                        A = A - 256
                    End If
                End If
                'Operand B
                alu_bin = ""
                For bit_inx = 15 To 8 Step -1
                    lvl = spec.Source_vector_current(spec.Perm_number(P_inx + bit_inx))
                    If lvl = L1 Then
                        alu_bin &= "1"
                    ElseIf lvl = L0 Then
                        alu_bin &= "0"
                    Else
                        alu_bin = "x"
                        Exit For
                    End If
                Next bit_inx
                If alu_bin = "x" Then
                    x_found = True
                Else
                    B = Binary_to_Decimal(alu_bin)
                    If B >= 128 Then
                        B = B - 256
                    End If
                End If
                'Operation select
                alu_bin = ""
                For bit_inx = 19 To 16 Step -1
                    lvl = spec.Source_vector_current(spec.Perm_number(P_inx + bit_inx))
                    If lvl = L1 Then
                        alu_bin &= "1"
                    ElseIf lvl = L0 Then
                        alu_bin &= "0"
                    Else
                        alu_bin = "x"
                        Exit For
                    End If
                Next bit_inx
                If alu_bin = "x" Then
                    x_found = True
                Else
                    ' When the select code contains an unknown bit, F, OVF and result_bin keep
                    ' their previous values, but x_found forces every output to Lx.
                    S = Binary_to_Decimal(alu_bin)
                    OVF = False
                    Select Case S
                        Case 0
                            F = 0
                        Case 1
                            F = -1
                        Case 2
                            F = A
                        Case 3
                            F = B
                        Case 4
                            F = A + 1
                            ' Overflow is tested only in the direction shown for each operation:
                            ' increment and add check above 127, decrement and subtract below
                            ' -128, and multiply both ways. The remaining operations leave it
                            ' False.
                            OVF = F > 127
                        Case 5
                            F = A - 1
                            OVF = F < -128
                        Case 6
                            F = A + B
                            OVF = F > 127
                        Case 7
                            F = A - B
                            OVF = F < -128
                        Case 8
                            F = A * B
                            OVF = F > 127 Or F < -128
                        Case 9
                            ' Integer division truncates toward zero and Mod takes the sign of A,
                            ' so A = -7 and B = 2 give -3 and -1.
                            If B = 0 Then x_found = True Else F = A \ B
                        Case 10
                            If B = 0 Then x_found = True Else F = A Mod B
                        Case 11
                            ' Not on the signed value complements all its bits, so A = 5 gives -6,
                            ' which becomes 250 below.
                            F = Not A
                        Case 12
                            F = Not B
                        Case 13
                            F = A And B
                        Case 14
                            F = A Or B
                        Case 15
                            F = A Xor B
                    End Select
                    ' Negative results are moved into 0..255 by adding 256, so 3 - 5 = -2 becomes
                    ' 254, written as 11111110. Results above 127 are passed on unchanged.
                    If F < 0 Then
                        F = F + 256
                    End If
                    result_bin = Decimal_to_Binary(F, False, 8)
                End If
            End If
            ' Sub-part n from 1 to 8 takes character n of result_bin, so sub-part 1 gives the most
            ' significant bit. The zero flag tests F after the 256 adjustment.
            If x_found Then
                Logic_response = Lx
            ElseIf alu_SubPartID >= 1 And alu_SubPartID <= 8 Then
                'Result bits
                If Mid(result_bin, alu_SubPartID, 1) = "0" Then
                    Logic_response = L0
                Else
                    Logic_response = L1
                End If
            ElseIf alu_SubPartID = 9 Then
                'Zero flag
                If F = 0 Then
                    Logic_response = L1
                Else
                    Logic_response = L0
                End If
            ElseIf OVF Then
                'Overflow flag
                Logic_response = L1
            Else
                ' Sub-part 10 outputs L0 when no overflow was flagged.
                Logic_response = L0
            End If
            ' Each sub-part skips its own Input_count inputs, so each of the ten has its own slice
            ' of Perm_number even though only sub-part 1 reads inputs.
            P_inx = P_inx + spec.Source(k).Input_count
        End If
    End Sub

End Module

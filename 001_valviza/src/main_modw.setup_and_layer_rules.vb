' Holds the formula command tables, the layer-rule storage and the grid steps that the rest of the
' program reads, plus helpers built around them. setup must run before any table is read. It gives
' the growable arrays their first size, then fills the error texts, the comparison and math
' command name lists, the parallel formula_list description arrays and the b_grid/m_grid pairs.
' Layer rules live in four parallel rule_* arrays counted by rule_count. repack_layer_rule turns
' them into one '#'-delimited string and unpack_layer_rules rebuilds the arrays from it, so both
' must agree on the token format. The other functions screen field type codes, warn when no fields
' or data exist, checksum the data entries and insert thousands separators.
Partial Module main_modw
    ''' <summary>
    ''' Twelve slots, filled by setup as pairs that share one index with m_grid.
    ''' </summary>
    Friend b_grid(11) As Single
    Friend m_grid(11) As Single
    ''' <summary>
    ''' Number of valid rules. The rule arrays can hold more slots than this, and only indexes below
    ''' rule_count are meaningful.
    ''' </summary>
    Friend rule_count As Integer
    ''' <summary>
    ''' The four rule_* arrays are parallel, so index i in each one describes the same rule. They
    ''' start with one slot, and unpack_layer_rules calls chk_array with "layerrule" before writing
    ''' each new index.
    ''' </summary>
    Friend rule_commandd(0) As String
    Friend rule_layer(0) As String
    Friend rule_val1(0) As String
    Friend rule_val2(0) As String
    ''' <summary>
    ''' Both mapsett counters are set back to 0 by setup.
    ''' </summary>
    Friend mapsett_current As Integer
    Friend mapsett_count As Integer
    ''' <summary>
    ''' Nine slots, indexed by error code 0 to 8.
    ''' </summary>
    Friend error_desc(8) As String
    ''' <summary>
    ''' Thirteen slots, exactly as many as setup writes.
    ''' </summary>
    Friend formula_math2(12) As String
    Friend formula_math(22) As String
    Friend formula_if1(5) As String
    Friend formula_if2(4) As String
    ''' <summary>
    ''' The formula_list arrays are parallel. Row i is the name, its descriptions and its type byte
    ''' at the same index, and setup fills all 35 rows.
    ''' </summary>
    Friend formula_list_name(34) As String
    Friend formula_list_desc(34) As String
    Friend formula_list_desc1(34) As String
    Friend formula_list_desc2(34) As String
    Friend formula_list_desc3(34) As String
    ''' <summary>
    ''' Type codes are written as literals by setup (0, 1, 2, 5, 6, 7, 9 and 111) and are read
    ''' elsewhere by index.
    ''' </summary>
    Friend formula_list_type(34) As Byte
    ''' <summary>
    ''' Read by chk_data_exist_messagey and calc_data_tot. setup does not reset it.
    ''' </summary>
    Friend data_count As Integer
    ''' <summary>
    ''' Reset to 0 by setup and tested by chk_fields_exist_message.
    ''' </summary>
    Friend fields_count As Integer
    ''' <summary>
    ''' Fills the lookup tables. None of the lookup arrays is sized here, so they must already hold at
    ''' least 9 error_desc, 6 formula_if1, 5 formula_if2, 23 formula_math and 13 formula_math2
    ''' slots, 35 slots in each formula_list array and 12 grid slots. Otherwise the writes throw.
    ''' </summary>
    Friend Sub setup()
        ' Counters go back to zero before the arrays they describe are resized below.
        mapsett_current = 0
        mapsett_count = 0
        fields_count = 0
        ' The arrays that chk_field_arrayyy and chk_array grow get their first size here, so their
        ' growth checks find them dimensioned.
        chk_field_arrayyy(5, True, 0)
        ' "layerrule" in this list is the same name unpack_layer_rules later passes to chk_array
        ' when it adds a rule.
        For Each arak As String In {"cirks", "ninc", "resource", "xyz_read_diam", "flipper", "rdub", "xya_redim", "load_bitmap", "bitmap", "site", "geom", "mrpa", "varz", "ivarz", "anno", "photoholder", "photo", "layerrule", "xy_drawstak", "drawstak", "mapsett_layer", "mapsett_skomms", "mapsett_ckomms", "mapsett_komms", "mapsett", "dxf_layers", "gp", "xyz", "xyz_pick", "polycircle", "lipodk", "lipodk_text", "lipod_xy_stak", "lipod_rsc_stak", "listnum", "data", "formula", "unpack_cb", "unpack_user_cb", "unpack_combo", "unpack"}
            chk_array(arak, 5, -1, True)
        Next
        ' Runs only after every named array above has been through chk_array.
        klr_mapsett()
        '====================================================
        '=     generaly error message descriptions          =
        '====================================================
        error_desc(0) = "????"
        ' A message's index is the error code that selects it, so inserting a message shifts every
        ' later code.
        error_desc(1) = "Mandatory data missing."
        error_desc(2) = "Formula calculation not possible."
        error_desc(3) = "Single Number format incorrect."
        error_desc(4) = "Single/Multiple Number format incorrect."
        error_desc(5) = "Single Positive Number format incorrect."
        error_desc(6) = "Single/Multiple Positive Number format incorrect."
        error_desc(7) = "Number below lower range limit."
        error_desc(8) = "Number above upper range limit."
        '=========================================================================
        '=     Formula Math + Sett expressions must contain the following elmt    
        '=========================================================================
        formula_if1_count = 0
        '==== VALID if Commands
        '==== Number Relationships
        formula_if1(formula_if1_count) = "eq" : formula_if1_count += 1
        formula_if1(formula_if1_count) = "ne" : formula_if1_count += 1
        formula_if1(formula_if1_count) = "gt" : formula_if1_count += 1
        formula_if1(formula_if1_count) = "gte" : formula_if1_count += 1
        formula_if1(formula_if1_count) = "lt" : formula_if1_count += 1
        formula_if1(formula_if1_count) = "lte" : formula_if1_count += 1
        formula_if2_count = 0
        '==== Text Relationships
        formula_if2(formula_if2_count) = "et" : formula_if2_count += 1
        formula_if2(formula_if2_count) = "ej" : formula_if2_count += 1
        formula_if2(formula_if2_count) = "ex" : formula_if2_count += 1
        formula_if2(formula_if2_count) = "ef" : formula_if2_count += 1
        formula_if2(formula_if2_count) = "ct" : formula_if2_count += 1
        formula_math_count = 0
        ' Twenty-three names, leaving formula_math_count at 23. Every name here also has a
        ' formula_list row.
        formula_math(formula_math_count) = "eq" : formula_math_count += 1
        formula_math(formula_math_count) = "utr" : formula_math_count += 1
        formula_math(formula_math_count) = "tre" : formula_math_count += 1
        formula_math(formula_math_count) = "tref" : formula_math_count += 1
        formula_math(formula_math_count) = "ad" : formula_math_count += 1
        formula_math(formula_math_count) = "mu" : formula_math_count += 1
        formula_math(formula_math_count) = "su" : formula_math_count += 1
        formula_math(formula_math_count) = "di" : formula_math_count += 1
        formula_math(formula_math_count) = "sq" : formula_math_count += 1
        formula_math(formula_math_count) = "sr" : formula_math_count += 1
        formula_math(formula_math_count) = "adm" : formula_math_count += 1
        formula_math(formula_math_count) = "rd" : formula_math_count += 1
        formula_math(formula_math_count) = "if" : formula_math_count += 1
        formula_math(formula_math_count) = "ik" : formula_math_count += 1
        formula_math(formula_math_count) = "go" : formula_math_count += 1
        formula_math(formula_math_count) = "fe" : formula_math_count += 1
        formula_math(formula_math_count) = "srv" : formula_math_count += 1
        formula_math(formula_math_count) = "asv" : formula_math_count += 1
        formula_math(formula_math_count) = "ssv" : formula_math_count += 1
        formula_math(formula_math_count) = "msv" : formula_math_count += 1
        formula_math(formula_math_count) = "dsv" : formula_math_count += 1
        formula_math(formula_math_count) = "use" : formula_math_count += 1
        formula_math(formula_math_count) = "kom" : formula_math_count += 1
        formula_math2_count = 0
        ' Thirteen names. Unlike formula_math, this list includes fevr and fetr and leaves out
        ' utr, rd, if, ik, fe, kom and the stored-value commands.
        formula_math2(formula_math2_count) = "eq" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "ad" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "mu" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "su" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "di" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "sq" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "sr" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "adm" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "go" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "tre" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "tref" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "fevr" : formula_math2_count += 1
        formula_math2(formula_math2_count) = "fetr" : formula_math2_count += 1
        formula_list_count = 0
        '====================================================
        '=     Formula Field Relationship Commands          =
        '====================================================
        '=====   = 0-name TP
        '=====     1-combo desc
        '=====     2-formula desc 1
        '=====     3-formula info
        '=====     4-formula type
        formula_list_name(formula_list_count) = "et" : formula_list_desc(formula_list_count) = "Equals Text" : formula_list_desc2(formula_list_count) = "EQUALS Text" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ej" : formula_list_desc(formula_list_count) = "EQUALS Field Text" : formula_list_desc2(formula_list_count) = "EQUALS Field Text" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ex" : formula_list_desc(formula_list_count) = "EQUALS Text First Char" : formula_list_desc2(formula_list_count) = "EQUALS Text First Char" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ef" : formula_list_desc(formula_list_count) = "EQUALS Field First Char" : formula_list_desc2(formula_list_count) = "EQUALS Field First Char" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ct" : formula_list_desc(formula_list_count) = "Contains Text" : formula_list_desc2(formula_list_count) = "Contains Text" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        ' eq is the one name given all four descriptions, because it serves both as a comparison
        ' and as a set-value command.
        formula_list_name(formula_list_count) = "eq" : formula_list_desc(formula_list_count) = "EQUAL to" : formula_list_desc1(formula_list_count) = "Set (Value-Result) EQUAL to" : formula_list_desc2(formula_list_count) = "EQUAL to" : formula_list_desc3(formula_list_count) = "then set (Value-Result) EQUAL to" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ne" : formula_list_desc(formula_list_count) = "Not Equal to" : formula_list_desc2(formula_list_count) = "Not Equal to" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "gt" : formula_list_desc(formula_list_count) = "Greater than" : formula_list_desc2(formula_list_count) = "Greater than" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "lt" : formula_list_desc(formula_list_count) = "Less than" : formula_list_desc2(formula_list_count) = "Less than" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "gte" : formula_list_desc(formula_list_count) = "Greater than or Equal" : formula_list_desc2(formula_list_count) = "Greater than or Equal" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "lte" : formula_list_desc(formula_list_count) = "Less than or Equal" : formula_list_desc2(formula_list_count) = "Less than or Equal" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ad" : formula_list_desc(formula_list_count) = "Add Number" : formula_list_desc1(formula_list_count) = "ADD the (Value-Result) values with" : formula_list_desc3(formula_list_count) = "then ADD the (Value-Result) values with" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "su" : formula_list_desc(formula_list_count) = "Subtract Number" : formula_list_desc1(formula_list_count) = "SUBTRACT the (Value-Result) values with" : formula_list_desc3(formula_list_count) = "then SUBTRACT the (Value-Result) values with" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "mu" : formula_list_desc(formula_list_count) = "Multiply Number" : formula_list_desc1(formula_list_count) = "MULTIPLY the (Value-Result) values with" : formula_list_desc3(formula_list_count) = "then MULTIPLY the (Value-Result) values with" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "di" : formula_list_desc(formula_list_count) = "Divide Number" : formula_list_desc1(formula_list_count) = "DIVIDE the (Value-Result) values by" : formula_list_desc3(formula_list_count) = "then DIVIDE the (Value-Result) values by" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        ' Rows of type 0 take no operand text in their descriptions, unlike the type 1 rows above.
        formula_list_name(formula_list_count) = "sq" : formula_list_desc(formula_list_count) = "Square" : formula_list_desc1(formula_list_count) = "SQUARE the (Value-Result) values." : formula_list_desc3(formula_list_count) = "SQUARE the (Value-Result) values." : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "sr" : formula_list_desc(formula_list_count) = "Square Root" : formula_list_desc1(formula_list_count) = "SQUARE ROOT the (Value-Result) values." : formula_list_desc2(formula_list_count) = "error" : formula_list_desc3(formula_list_count) = "SQUARE ROOT the (Value-Result) values." : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "adm" : formula_list_desc(formula_list_count) = "Multiple Addition " : formula_list_desc1(formula_list_count) = "ADD the (Value-Result) values together." : formula_list_desc3(formula_list_count) = "ADD the (Value-Result) values together." : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "rd" : formula_list_desc(formula_list_count) = "Round number to decimal places" : formula_list_desc1(formula_list_count) = "ROUND the (Value-Result) to decimal places:-" : formula_list_desc3(formula_list_count) = "ROUND (Value-Result) to decimal places:-" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        formula_list_name(formula_list_count) = "if" : formula_list_desc(formula_list_count) = "IF VALUE" : formula_list_desc1(formula_list_count) = "IF VALUE" : formula_list_type(formula_list_count) = 2 : formula_list_count += 1
        formula_list_name(formula_list_count) = "go" : formula_list_desc(formula_list_count) = "JUMP to Sequence (or Exit)" : formula_list_desc1(formula_list_count) = "JUMP to new sequence (or Exit)" : formula_list_desc3(formula_list_count) = "then JUMP to new sequence (or Exit)" : formula_list_type(formula_list_count) = 5 : formula_list_count += 1
        formula_list_name(formula_list_count) = "fe" : formula_list_desc(formula_list_count) = "Field Equal" : formula_list_desc1(formula_list_count) = "Set Field" : formula_list_desc3(formula_list_count) = "Set Field" : formula_list_type(formula_list_count) = 6 : formula_list_count += 1
        formula_list_name(formula_list_count) = "fevr" : formula_list_desc(formula_list_count) = "Field Equals Value_Result" : formula_list_desc1(formula_list_count) = "Field Equals Value_Result" : formula_list_desc3(formula_list_count) = "Field Equals Value_Result" : formula_list_type(formula_list_count) = 6 : formula_list_count += 1
        formula_list_name(formula_list_count) = "fetr" : formula_list_desc(formula_list_count) = "Field Equals Text_Result" : formula_list_desc1(formula_list_count) = "Field Equals Text_Result" : formula_list_desc3(formula_list_count) = "Field Equals Text_Result" : formula_list_type(formula_list_count) = 6 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ik" : formula_list_desc(formula_list_count) = "IF TEXT" : formula_list_desc1(formula_list_count) = "IF TEXT" : formula_list_type(formula_list_count) = 7 : formula_list_count += 1
        ' desc3 copies desc1, which was assigned earlier on this same line. Swapping the order of
        ' those assignments would copy the old slot value instead.
        formula_list_name(formula_list_count) = "srv" : formula_list_desc(formula_list_count) = "STORE the (Value-Result) Value" : formula_list_desc1(formula_list_count) = "STORE THE (Value-Result) VALUE and RESET (Value-Result) to ZERO" : formula_list_desc3(formula_list_count) = formula_list_desc1(formula_list_count) : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "asv" : formula_list_desc(formula_list_count) = "ADD (Value-Result) to the stored Value" : formula_list_desc1(formula_list_count) = "ADD  (Value-Result) TO THE STORED VALUE" : formula_list_desc3(formula_list_count) = formula_list_desc1(formula_list_count) : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "use" : formula_list_desc(formula_list_count) = "SET (Value-Result) to the stored Value" : formula_list_desc1(formula_list_count) = "SET  (Value-Result) TO THE STORED VALUE" : formula_list_desc3(formula_list_count) = formula_list_desc1(formula_list_count) : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "ssv" : formula_list_desc(formula_list_count) = "SUB (Value-Result) from the stored Value" : formula_list_desc1(formula_list_count) = "SUB  (Value-Result) from THE STORED VALUE" : formula_list_desc3(formula_list_count) = formula_list_desc1(formula_list_count) : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "msv" : formula_list_desc(formula_list_count) = "Multiply stored Value by the (Value-Result)" : formula_list_desc1(formula_list_count) = "Multiply STORED VALUE by the (Value-Result)" : formula_list_desc3(formula_list_count) = formula_list_desc1(formula_list_count) : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "dsv" : formula_list_desc(formula_list_count) = "Divide stored Value by the (Value-Result)" : formula_list_desc1(formula_list_count) = "Divide STORED VALUE by the (Value-Result)" : formula_list_desc3(formula_list_count) = formula_list_desc1(formula_list_count) : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        formula_list_name(formula_list_count) = "tre" : formula_list_desc(formula_list_count) = "Set Text-Result Equal to Text" : formula_list_desc1(formula_list_count) = "Set (Text-Result) EQUAL to Text" : formula_list_desc2(formula_list_count) = "Text-Result EQUAL to Text" : formula_list_desc3(formula_list_count) = "then set (Text-Result) EQUAL to Text" : formula_list_type(formula_list_count) = 9 : formula_list_count += 1
        formula_list_name(formula_list_count) = "tref" : formula_list_desc(formula_list_count) = "Set Text-Result Equal to Field Text" : formula_list_desc1(formula_list_count) = "Set (Text-Result) EQUAL to Field Text" : formula_list_desc2(formula_list_count) = "Text-Result EQUAL to Field Text" : formula_list_desc3(formula_list_count) = "then set (Text-Result) EQUAL to Field Text" : formula_list_type(formula_list_count) = 1 : formula_list_count += 1
        ' desc2 and desc3 are set to "" here rather than left unassigned, so on a first run they
        ' read as empty strings and not Nothing.
        formula_list_name(formula_list_count) = "utr" : formula_list_desc(formula_list_count) = "Use Text-Result" : formula_list_desc1(formula_list_count) = "Use Text-Result for Output" : formula_list_desc2(formula_list_count) = "" : formula_list_desc3(formula_list_count) = "" : formula_list_type(formula_list_count) = 0 : formula_list_count += 1
        ' Final row, index 34, which fills the 35th slot of every formula_list array.
        formula_list_name(formula_list_count) = "kom" : formula_list_desc(formula_list_count) = "Add a Comment Line" : formula_list_desc1(formula_list_count) = "Comment Line" : formula_list_desc2(formula_list_count) = "Comment Line" : formula_list_desc3(formula_list_count) = "Comment Line" : formula_list_type(formula_list_count) = 111 : formula_list_count += 1
        '=================================================================================
        '     P R E - S E T   G R I D   C O O R D I N A T E S    
        '=================================================================================
        b_grid(grid_count) = 1.0
        m_grid(grid_count) = 0.25
        grid_count += 1
        b_grid(grid_count) = 5.0
        m_grid(grid_count) = 1.0
        grid_count += 1
        '======== 11 point to Five points increase
        b_grid(grid_count) = 10.0
        m_grid(grid_count) = 5.0
        grid_count += 1
        '======== 26 point to Ten points increase
        b_grid(grid_count) = 25.0
        m_grid(grid_count) = 10.0
        grid_count += 1
        '======== 51 point to 25 points increase
        b_grid(grid_count) = 50.0
        m_grid(grid_count) = 25.0
        grid_count += 1
        '======== 101 point to 50 points increase
        b_grid(grid_count) = 100.0
        m_grid(grid_count) = 50.0
        grid_count += 1
        '======== 501 point to One Hundred points increase
        b_grid(grid_count) = 500.0
        m_grid(grid_count) = 100.0
        grid_count += 1
        '======== 1001 point to Two Hundred & Fifty points increase
        b_grid(grid_count) = 1000.0
        m_grid(grid_count) = 250.0
        grid_count += 1
        '======== 5001 point to 1000 points increase
        b_grid(grid_count) = 5000.0
        m_grid(grid_count) = 1000.0
        grid_count += 1
        '======== 10001 point to 5000 points increase
        b_grid(grid_count) = 10000.0
        m_grid(grid_count) = 5000.0
        grid_count += 1
        '======== 50001 point to 10000 points increase
        b_grid(grid_count) = 50000.0
        m_grid(grid_count) = 10000.0
        grid_count += 1
        '======== 100001 point to 25000 point increase
        b_grid(grid_count) = 100000.0
        m_grid(grid_count) = 25000.0
        ' Last pair. grid_count now stands 12 above its value on entry.
        grid_count += 1

    End Sub
    ''' <summary>
    ''' Returns False when the field's type code in fields_typk(fidx) belongs to a category the
    ''' caller asked to avoid, and True otherwise. Any code not listed, or all flags False, gives
    ''' True. avoid_frm rejects two codes, 200 and 202. The checks use And rather than AndAlso, so
    ''' fields_typk(fidx) is read on every line even when the flag is False, and fidx must be a
    ''' valid index in every case.
    ''' </summary>
    Friend Function screen_field(avoid_table As Boolean, avoid_var As Boolean, avoid_xyz As Boolean, avoid_frm As Boolean, avoid_cb As Boolean, avoid_dt As Boolean, fidx As Integer) As Boolean
        If avoid_xyz = True And fields_typk(fidx) = 100 Then Return False
        If avoid_frm = True And fields_typk(fidx) = 200 Then Return False
        If avoid_frm = True And fields_typk(fidx) = 202 Then Return False
        If avoid_var = True And fields_typk(fidx) = 555 Then Return False
        If avoid_table = True And fields_typk(fidx) = 557 Then Return False
        If avoid_cb = True And fields_typk(fidx) = 120 Then Return False
        If avoid_dt = True And fields_typk(fidx) = 300 Then Return False


        Return True
    End Function
    ''' <summary>
    ''' Shows a critical message box titled tian and returns False when data_count is 0. Otherwise
    ''' it returns True without any message.
    ''' </summary>
    Friend Function chk_data_exist_messagey(tian As String) As Boolean
        If data_count = 0 Then
            MsgBox("No Database entries exist!", MsgBoxStyle.Critical, tian)
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Same pattern as chk_data_exist_messagey, but tests fields_count, which setup sets back to 0.
    ''' </summary>
    Friend Function chk_fields_exist_message(tian As String) As Boolean
        If fields_count = 0 Then
            MsgBox("No Fields exist, you must load a template or create a field first.", MsgBoxStyle.Critical, tian)
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Builds one string from the rules: each rule's command letter, then "l"+layer+"#",
    ''' "u"+val1+"#" and "v"+val2+"#" for each non-empty part. A rule with all three empty gets a
    ''' bare "#" so that its command still ends a token. For example, rule "a" with layer ROADS and
    ''' val2 3 gives "alROADS#v3#". No rules gives "".
    ''' </summary>
    Friend Function repack_layer_rule() As String
        Dim sms As String = ""
        If rule_count = 0 Then Return sms
        Dim i As Integer
        For i = 0 To rule_count - 1
            sms = sms & rule_commandd(i)
            ' Without this "#", a rule with no parts would run its command letter into the next
            ' rule's token.
            If rule_layer(i) = "" And rule_val1(i) = "" And rule_val2(i) = "" Then sms = sms & "#"
            If rule_layer(i) <> "" Then sms = sms & "l" & rule_layer(i) & "#"
            If rule_val1(i) <> "" Then sms = sms & "u" & rule_val1(i) & "#"
            If rule_val2(i) <> "" Then sms = sms & "v" & rule_val2(i) & "#"
        Next
        Return sms
    End Function
    ''' <summary>
    ''' Rebuilds the rule arrays from a repack_layer_rule string by reading one character at a time
    ''' and acting on each token when "#" ends it. A token starting with a, b, n, c, d, e, f, g or k
    ''' opens a new rule, and that letter is stripped. Whatever follows is then read as an l, u or v
    ''' part of the current rule. Tracing "alROADS#v3#" gives "alROADS", which creates rule a and
    ''' sets its layer to ROADS, then "v3", which sets val2 to 3.
    ''' </summary>
    Friend Sub unpack_layer_rules(tsrule As String)
        Dim n As Integer
        Dim cmdm As String = ""
        Dim cm As String = ""
        ' Only the count is reset. The old slots are overwritten as new rules are created, each
        ' with its three parts blanked first.
        rule_count = 0
        For n = 1 To Len(tsrule)
            cm = Mid(tsrule, n, 1)
            ' A "#" inside a layer or value text would split that text into two tokens, so values
            ' must not contain "#". Characters after the last "#" never form a token and are
            ' dropped.
            If cm = "#" Then
                If cmdm <> "" Then
                    If Mid(cmdm, 1, 1) = "a" Or Mid(cmdm, 1, 1) = "b" Or Mid(cmdm, 1, 1) = "n" Or Mid(cmdm, 1, 1) = "c" Or Mid(cmdm, 1, 1) = "d" Or Mid(cmdm, 1, 1) = "e" Or Mid(cmdm, 1, 1) = "f" Or Mid(cmdm, 1, 1) = "g" Or Mid(cmdm, 1, 1) = "k" Then
                        rule_count += 1
                        chk_array("layerrule", 5, 1, False)
                        rule_commandd(rule_count - 1) = Mid(cmdm, 1, 1)
                        rule_layer(rule_count - 1) = ""
                        rule_val1(rule_count - 1) = ""
                        rule_val2(rule_count - 1) = ""
                        ' The rest of the token, for example "lROADS", falls through to the part
                        ' check below. A bare command such as "a" becomes "" here.
                        cmdm = Mid(cmdm, 2)
                    End If
                    ' A single letter with no text after it is ignored, which matches
                    ' repack_layer_rule never writing empty parts.
                    If Len(cmdm) > 1 Then
                        If Mid(cmdm, 1, 1) = "l" Then rule_layer(rule_count - 1) = Mid(cmdm, 2)
                        If Mid(cmdm, 1, 1) = "u" Then rule_val1(rule_count - 1) = Mid(cmdm, 2)
                        If Mid(cmdm, 1, 1) = "v" Then rule_val2(rule_count - 1) = Mid(cmdm, 2)
                    End If
                End If
                cmdm = ""
            Else
                cmdm = cmdm & cm
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds the character codes of every character in every data entry into one Integer total. For
    ''' example, entries "AB" and "C" give 65+66+67 = 198. The total ignores order, so the same
    ''' characters rearranged give the same result. Empty entries add nothing, and no entries
    ''' returns 0.
    ''' </summary>
    Friend Function calc_data_tot() As Integer
        Dim i, x As Integer
        Dim chk_total As Integer = 0
        If data_count = 0 Then Return chk_total
        '=========================================================
        '=   add all character and turn on checking variable     
        '=========================================================
        For i = 0 To data_count - 1
            ' tp is not local to this function, so after the loop it is left holding the last data
            ' entry.
            tp = data(i)
            If Len(tp) <> 0 Then
                For x = 1 To Len(tp)
                    chk_total += Asc(Mid(tp, x, 1))
                Next
            End If
        Next
        Return chk_total
    End Function
    ''' <summary>
    ''' Inserts commas every three digits counted from the right. For example, 1234567 has length 7,
    ''' giving "1" &amp; "," &amp; "234" &amp; "," &amp; "567" = "1,234,567". Lengths 4 to 10 cover
    ''' every non-negative Integer, since Integer.MaxValue has 10 digits.
    ''' </summary>
    Friend Function format_number_into_thousands_no_decimal(numa As Integer) As String
        Dim num As String = Trim(numa.ToString)
        ' A negative number is formatted as its positive value with "-" in front. Integer.MinValue
        ' is excluded because negating it overflows. It keeps its 11-character text, matches no
        ' branch below, and comes back without commas.
        If numa < 0 AndAlso numa <> Integer.MinValue Then Return "-" & format_number_into_thousands_no_decimal(-numa)
        '=======================================   
        If Len(num) <= 3 Then Return num
        '=======================================   
        If Len(num) = 4 Then
            Return Mid(num, 1, 1) & "," & Mid(num, 2)
        ElseIf Len(num) = 5 Then
            Return Mid(num, 1, 2) & "," & Mid(num, 3)
        ElseIf Len(num) = 6 Then
            Return Mid(num, 1, 3) & "," & Mid(num, 4)
        ElseIf Len(num) = 7 Then
            Return Mid(num, 1, 1) & "," & Mid(num, 2, 3) & "," & Mid(num, 5)
        ElseIf Len(num) = 8 Then
            Return Mid(num, 1, 2) & "," & Mid(num, 3, 3) & "," & Mid(num, 6)
        ElseIf Len(num) = 9 Then
            Return Mid(num, 1, 3) & "," & Mid(num, 4, 3) & "," & Mid(num, 7)
        ElseIf Len(num) = 10 Then
            Return Mid(num, 1, 1) & "," & Mid(num, 2, 3) & "," & Mid(num, 5, 3) & "," & Mid(num, 8)
        End If
        '=======================================   
        Return num
    End Function
End Module

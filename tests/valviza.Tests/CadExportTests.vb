Imports System.Windows.Forms
Imports valviza.main_modw

''' <summary>
''' Each fact rebuilds the same shared main_modw state with SmallDatabase, drives the cad_export
''' dialog through Build and then reads the file the pressed button wrote, so results never depend
''' on what an earlier fact left behind.
''' </summary>
Public Class CadExportTests
    ''' <summary>
    ''' A small database: one XY field; map settings drawing single-point objects as 2 m circles on
    ''' TREES with a text "Oak", and lines on HEDGES; an object at (5,6), a marked object at (7,8),
    ''' a line (10,10)-(20,10)-(30,15); a sketch line, an annotation and a photo marker.
    ''' </summary>
    Private Shared Sub SmallDatabase()
        nl = vbCrLf
        map_units_factor = 1
        chk_field_arrayyy(5, True, 0)
        fields_count = 2
        fields_namee(0) = "XY" : fields_typk(0) = 100
        fields_namee(1) = "NAME" : fields_typk(1) = 1
        ' Records are name#value pairs each closed by "~"; SVX lists x y z triples, so the third
        ' record carries the three points of the line, and the second carries SVK#t, the mark the
        ' marked-only run picks up.
        data = {"NAME#Oak~SVX#5x6y0z~", "NAME#Ash~SVK#t~SVX#7x8y0z~", "SVM#2~SVX#10x10y0z20x10y0z30x15y0z~"}
        data_count = 3
        chk_array("drawstak", 5, -1, True)
        chk_array("layerrule", 5, -1, True)
        chk_array("mapsett_layer", 2, -1, True)
        unpack_mapsett_layer_count = 2
        unpack_mapsett_layer_name(0) = "TREES" : unpack_mapsett_layer_desc(0) = "Tree stems"
        unpack_mapsett_layer_name(1) = "HEDGES" : unpack_mapsett_layer_desc(1) = "Hedge lines"
        chk_array("mapsett_komms", 3, -1, True)
        unpack_mapsett_k_count = 3
        unpack_mapsett_t1 = "" : unpack_mapsett_t2 = "" : unpack_mapsett_t3 = ""
        ' The literal mixes numbers and strings, so each row is an Object array; Select pairs it
        ' with its position so row i fills slot i of every unpack_mapsett_k_ array, matching
        ' unpack_mapsett_k_count = 3.
        For Each k In {({24, 1, "TREES", "2", "", "1", ""}), ({10, 1, "TREES", "0", "0", "1", "NAME" & ChrW(193) & ChrW(211)}), ({3, 4, "HEDGES", "", "", "", ""})}.Select(Function(v, i) New With {.v = v, .i = i})
            unpack_mapsett_k_functt(k.i) = k.v(0)
            unpack_mapsett_k_targ(k.i) = k.v(1)
            unpack_mapsett_k_laya(k.i) = k.v(2)
            unpack_mapsett_k_on(k.i) = True
            ' Elements 3 to 6 of a row become diamak values 0 to 3; the first row's "2" is the
            ' circle size asserted below as "d", "2".
            For d As Integer = 0 To 3
                unpack_mapsett_k_diamak(d, k.i) = k.v(3 + d)
            Next
        Next
        chk_array("geom", 1, -1, True)
        ' The single sketch item joins (1,2) and (3,4), asserted below as the pline "1,2", "3,4".
        geometry_countt = 1 : geometry_type(0) = 1 : geometry_xyz(0) = "1x2y0z3x4y0z"
        geometry_layerr = "SKETCH" : geometry_aci = "7" : geometry_lww = "default"
        chk_array("anno", 1, -1, True)
        annotation_countt = 1 : annotation_desc(0) = "Big Oak" : annotation_targ_xx(0) = 5 : annotation_targ_y(0) = 6
        annotation_box_x(0) = 8 : annotation_box_y(0) = 12 : annotation_box_w(0) = 4 : annotation_box_h(0) = 2 : annotation_txt_heightt(0) = 1
        Annon_export_layer_namee = "NOTES" : Annon_export_aci = "5" : Annon_export_lw = "default"
        chk_array("photo", 1, -1, True)
        chk_array("photoholder", 1, -1, True)
        photo_countt = 1 : photo_id(0) = 9 : photo_tag(0) = "P1"
        photoHOLDER_count = 1 : photoHOLDER_photo_id(0) = 9 : photoHOLDER_x(0) = 40 : photoHOLDER_y(0) = 40
        photo_layer_name = "PHOTOS" : photo_export_acii = "3" : photo_export_lw = "default"
        install_script_layerz = 0
        ' The dialog starts from these preferences, which other tests' runs may have changed.
        mtextt_flagg = False : spline_flagg = False : symOL_flagg = False : osnap_flag = False : smult_flaga = False : rpa_flag = False
    End Sub

    ''' <summary>Shows the dialog, sets its options as a user would and presses a button.</summary>
    Private Shared Sub Build(button As String, path As String, Optional setOptions As Action(Of cad_export) = Nothing)
        ' Show is needed because Button.PerformClick raises Click only when the button can be
        ' selected, that is visible and enabled.
        Using f As New cad_export
            f.Show()
            f.sketch_cb.Checked = True : f.annon_cb.Checked = True : f.photo_cb.Checked = True
            If setOptions IsNot Nothing Then setOptions(f)
            Dim b As Button = CType(DxfTests.Ctl(f, button), Button)
            ' Bringing the button's page to the front makes it visible; the cast assumes the
            ' button sits directly on a TabPage and throws otherwise.
            f.tabc.SelectedTab = CType(b.Parent, TabPage)
            ' The answerer types path into the save dialog and answers Yes to every message box
            ' only while the click runs; leaving the Using stops its timer.
            Using a As New DialogAnswerer(DxfTests.Answers(path))
                b.PerformClick()
            End Using
        End Using
    End Sub

    ''' <summary>True when the lines follow one another in the script.</summary>
    Private Shared Function Has(scr As String(), ParamArray seq() As String) As Boolean
        ' i runs over each start where seq still fits: 10 script lines and 3 wanted lines give
        ' starts 0 to 7; a seq longer than scr skips the loop and returns False.
        For i As Integer = 0 To scr.Length - seq.Length
            ' Lines must match exactly, so "" stands for an empty line the script uses to end a
            ' prompt.
            If Enumerable.Range(0, seq.Length).All(Function(j) scr(i + j) = seq(j)) Then Return True
        Next
        Return False
    End Function

    <Fact>
    Public Sub Build_script_draws_records_sketch_annotation_and_photo_on_their_layers()
        SmallDatabase()
        Dim p As String = DxfTests.TempFile(".scr")
        Build("bs_but", p)
        Dim s() As String = File.ReadAllLines(p)
        Assert.True(Has(s, "-layer", "new", "TREES"))
        Assert.True(Has(s, "-layer", "set", "TREES", "", "-color", "bylayer", "circle", "5,6,0", "d", "2"))
        ' The text point (5,5) lies one unit below the object at (5,6) and carries its NAME value.
        Assert.True(Has(s, "text", "5,5,0", "1", "", "Oak"))
        Assert.True(Has(s, "-layer", "set", "HEDGES", "", "-color", "bylayer", "pline", "10,10", "20,10", "30,15", ""))
        Assert.True(Has(s, "pline", "1,2", "3,4", ""))
        Assert.True(Has(s, "-layer", "set", "NOTES", "Lweight"))
        Assert.Contains("Big Oak", s)
        ' The photo tag sits at (41,39.5), offset by +1 in x and -0.5 in y from its holder at
        ' (40,40).
        Assert.True(Has(s, "text", "41,39.5", "1", "", "P1"))
        ' Marked objects only, and text as MTEXT.
        p = DxfTests.TempFile(".scr")
        Build("bs_but", p, Sub(f)
                               f.marked_rb.Checked = True
                               f.mtext_cb.Checked = True
                           End Sub)
        s = File.ReadAllLines(p)
        ' With marked_rb only the record holding SVK#t, at (7,8), is drawn; the unmarked one at
        ' (5,6) must be absent.
        Assert.True(Has(s, "circle", "7,8,0"))
        Assert.False(Has(s, "circle", "5,6,0"))
        Assert.True(Has(s, "-mtext", "7,8,0", "h", "1", "j", "tl", "w", "2", "Ash", ""))
    End Sub

    <Fact>
    Public Sub Mtext_label_whose_first_line_is_empty_starts_its_mtext_command()
        SmallDatabase()
        ' The NAME value now starts with a line break; the expected lines are the same as in the
        ' marked run above, so the empty first line must not appear between "w", "2" and "Ash".
        data(1) = "NAME#" & vbCrLf & "Ash~SVK#t~SVX#7x8y0z~"
        Dim p As String = DxfTests.TempFile(".scr")
        Build("bs_but", p, Sub(f)
                               f.marked_rb.Checked = True
                               f.mtext_cb.Checked = True
                           End Sub)
        Assert.True(Has(File.ReadAllLines(p), "-mtext", "7,8,0", "h", "1", "j", "tl", "w", "2", "Ash", ""))
    End Sub

    <Fact>
    Public Sub Dxf_file_reads_back_through_the_dxf_reader_with_its_basepoint()
        SmallDatabase()
        Dim p As String = DxfTests.TempFile(".dxf")
        Build("Button11", p, Sub(f) f.dxf_t1_rb.Checked = True)
        Dim d() As String = File.ReadAllLines(p)
        ' The DXF header variable $INSBASE must be followed by group 10 (x) = 1 and group 20 (y) =
        ' 2.
        Assert.True(Has(d, "$INSBASE", "10", "1", "20", "2"))
        ' The annotation, centred in its box by the script ("j mc"), is attached at its middle centre.
        Assert.True(Has(d, "71", "5", "1", "Big Oak"))
        ' load_dxf_filee is private, so it is called by reflection; a True return means the file
        ' was read.
        Using f As New dxf_form
            Assert.True(CBool(DxfTests.Inv(f, "load_dxf_filee", p)))
        End Using
        ' Only the first total_nlayers entries of nlayers hold layers read from the file; any
        ' later entries are ignored.
        Assert.Equal("SKETCH,TREES,HEDGES,NOTES,PHOTOS", Join(nlayers.Take(total_nlayers).ToArray(), ","))
    End Sub

    <Fact>
    Public Sub Layer_list_goes_to_a_file_with_descriptions()
        SmallDatabase()
        Dim p As String = DxfTests.TempFile(".txt")
        Build("Button3", p, Sub(f) f.ild_cb.Checked = True)
        ' One line per map layer, its name and description separated by a tab, in the order of the
        ' map-setting layers.
        Assert.Equal({"TREES" & vbTab & "Tree stems", "HEDGES" & vbTab & "Hedge lines"}, File.ReadAllLines(p))
    End Sub
End Class

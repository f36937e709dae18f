Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports valviza.main_modw

''' <summary>
''' Map jobs driven through the map box's own mouse events and the menu items, on a small record
''' set. The view is set so a screen point (x, y) is the map point (x, -y).
''' </summary>
Public Class MapTests
    ''' <summary>
    ''' Non-public instance members: the protected OnMouse and OnClick raisers and Form1's private
    ''' map_mode field.
    ''' </summary>
    Private Const NI As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Builds a Form1 on a fixed small data set, first resetting the shared main_modw state that
    ''' every test reuses. It sets up two fields, Tag and XYZ, and two rows. Row 0 is a single point
    ''' at the origin tagged A, and row 1 has three vertices at x 10, 20 and 30 on the x axis,
    ''' tagged B. There are no geometry, annotations, images or picks.
    ''' </summary>
    Private Shared Function NewMap() As Form1
        ignore_dsp_map_edit_list = True
        map_units_factor = 1
        chk_field_arrayyy(5, True, 0)
        fields_count = 2
        fields_namee(0) = "Tag" : fields_typk(0) = 1
        fields_namee(1) = "XYZ" : fields_typk(1) = 100
        unpack_mapsett_t1 = "Tag" : unpack_mapsett_t2 = "" : unpack_mapsett_t3 = ""
        chk_array("data", 10, -1, True)
        data(0) = "SVX#0x0y0z~Tag#A~"
        data(1) = "SVM#1~SVX#10x0y0z20x0y0z30x0y0z~Tag#B~"
        data_count = 2
        current_index = 0
        current_verticee = 0
        chk_array("geom", 5, -1, True) : geometry_countt = 0
        chk_array("anno", 5, -1, True) : annotation_countt = 0
        chk_array("mrpa", 5, -1, True) : Mrpa_count = 0
        chk_array("photoholder", 5, -1, True) : photoHOLDER_count = 0
        chk_array("bitmap", 5, -1, True) : map_bitmapp_total = 0 : map_bitmapp_currentt = -1
        chk_array("xyz_pick", 10, -1, True) : xyz_pick_count = 0
        chk_array("xya_redim", 10, -1, True)
        map_dxf_statass = False : lipoo_total = 0 : polycircle_snap_total = 0 : zoom_windoww = False
        Force_read_DIAM_mode = False : CLONE_modar = False
        Dim f As New Form1
        ' The map box is 400 by 300 with a matching c_bitt. Zero half-sizes and view offsets at
        ' zoom 1 make a screen pixel equal a map point, with only y's sign flipped.
        f.mpb.Size = New Size(400, 300)
        f.set_clear_scrn()
        c_bitt = New Bitmap(400, 300) : c_bit_flag = True
        screen_width_halff = 0 : screen_height_halff = 0
        pview_x = 0 : pview_y = 0 : view_xx = 0 : view_yy = 0
        zoom_rrate = 1 : pzoom_ratee = 1
        f.hide_readoutt = True
        ' -1 means no annotation, sketch or Mrpa item is current.
        f.annotation_current = -1
        f.geometry_current = -1
        f.Mrpa_current = -1
        Return f
    End Function

    Private Shared Sub Mouse(f As Form1, what As String, x As Integer, y As Integer, Optional b As MouseButtons = MouseButtons.Left)
        ' Calls Control.OnMouseDown, OnMouseMove or OnMouseUp on the map box, so Form1's mouse
        ' handlers run as for a real event with one click and no wheel delta; x and y are screen
        ' pixels.
        Tolerant(Sub() GetType(Control).GetMethod("OnMouse" & what, NI).Invoke(f.mpb, {New MouseEventArgs(b, 1, x, y, 0)}))
    End Sub

    ''' <summary>Clicks at map point (x, y): press, move there, release.</summary>
    Private Shared Sub Pick(f As Form1, x As Integer, y As Integer)
        ' y is negated to turn the map point into its screen point.
        Mouse(f, "Down", x, -y) : Mouse(f, "Move", x, -y) : Mouse(f, "Up", x, -y)
    End Sub

    Private Shared Sub Click(item As Object)
        ' Looks up the protected OnClick(EventArgs) on the item's own type, so buttons, labels and
        ' menu items all raise Click the same way.
        Tolerant(Sub() item.GetType().GetMethod("OnClick", NI, Nothing, {GetType(EventArgs)}, Nothing).Invoke(item, {EventArgs.Empty}))
    End Sub

    Private Shared Sub SetMode(f As Form1, m As Integer)
        ' map_mode is a Short and FieldInfo.SetValue does no numeric conversion, so the Integer
        ' must be converted first or SetValue throws.
        GetType(Form1).GetField("map_mode", NI).SetValue(f, CShort(m))
    End Sub

    Private Shared Function Mode(f As Form1) As Integer
        Return CInt(GetType(Form1).GetField("map_mode", NI).GetValue(f))
    End Function

    ''' <summary>
    ''' The status readout and the text editor belong to other parts of the program; until they are
    ''' in, a job that ends by calling them stops there, after its map work is done.
    ''' </summary>
    Private Shared Sub Tolerant(a As Action)
        ' Only a NotImplementedException carrying one of the two named messages is swallowed; any
        ' other failure still fails the test.
        Try
            a()
        Catch ex As TargetInvocationException When TypeOf ex.InnerException Is NotImplementedException AndAlso
                (ex.InnerException.Message = "do_readouttt" OrElse ex.InnerException.Message = "edit_a_stringy")
        End Try
    End Sub

    ''' <summary>Answers every box the map jobs open with Yes.</summary>
    Private Shared Function Yes(d As Form, t As String) As Boolean
        d.DialogResult = DialogResult.Yes
        Return True
    End Function

    Private Shared Function Xyz(row As Integer) As String
        ' Unpacks the row into the shared unpack fields and returns its coordinate string; later
        ' asserts that read unpack fields see this row.
        unpack_data_linea(data(row))
        Return unpack_svr_xyz_NOT_FIELDSs
    End Function

    <Fact>
    Public Sub Geometry_rules_distance_bearing_offsets_centre_and_limits()
        Assert.Equal(5.0, get_distance_Doublee(0, 0, 3, 4))
        ' Bearings run clockwise from +y, so east (5, 0) is 90 and west is 270.
        Assert.Equal(90.0, get_bearingd(0, 0, 5, 0), 9)
        Assert.Equal(270.0, get_bearingd(0, 0, -5, 0), 9)
        ' Offsets follow the same rule: 2 units at 90 move x by 2, and 2 units at 180 move y by
        ' -2.
        Assert.Equal(2.0, get_ofst_x_dub(90, 2), 9)
        Assert.Equal(-2.0, get_ofst_y_dub(180, 2), 9)
        ' The centre of (2, 4) and (6, 10) is ((2+6)/2, (4+10)/2) = (4, 7), left in xx1 and yy1.
        calc_centre_double(2, 4, 6, 10)
        Assert.Equal(4.0, xx1) : Assert.Equal(7.0, yy1)
        ' Two overlapping vertical edges on one x do not cross.
        Assert.False(MPOLY.get_crossing_line(0, 0, 0, 4, 0, 3, 0, 1))
        ' Extents cover objects and sketch circles (grown by their radius), with y negated.
        Using f = NewMap()
            ' The rows reach x 0 to 30 at y 0. The circle at (50, 5) with radius 2 reaches x 52
            ' and y 3 to 7, which is negated to -7 to -3, so y runs from -7 to 0.
            geometry_xyz(0) = "50x5y0z" : geometry_type(0) = 2 : geometry_rad(0) = 2 : geometry_countt = 1
            set_data_map_limitz()
            Assert.Equal(0.0, data_map_x1) : Assert.Equal(52.0, data_map_x2)
            Assert.Equal(-7.0, data_map_y1) : Assert.Equal(0.0, data_map_y2)
        End Using
        ' A third cluster circle touches the first two.
        ReDim valers_xy(3, 2)
        ' Rows 1 and 2 hold x and y and row 3 the radii: circle 0 at the origin with radius 2,
        ' circle 1 at (3, 0) with radius 1, and circle 2 with radius 1. Touching means 2+1 = 3
        ' from circle 0 and 1+1 = 2 from circle 1.
        valers_xy(3, 0) = 2 : valers_xy(3, 1) = 1 : valers_xy(3, 2) = 1
        valers_xy(1, 1) = 3
        calc_cluster_poz(1, 0, 2)
        Assert.Equal(3.0, get_distance_Doublee(0, 0, valers_xy(1, 2), valers_xy(2, 2)), 9)
        Assert.Equal(2.0, get_distance_Doublee(3, 0, valers_xy(1, 2), valers_xy(2, 2)), 9)
        Assert.True(valers_xy(2, 2) > 0)
    End Sub

    <Fact>
    Public Sub Plot_and_move_vertex_write_the_record()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            SetMode(f, 95)
            ' Mode 95 writes the pick into the current row, replacing row 0's origin with (7, 8).
            Pick(f, 7, 8)
            Assert.Equal("7x8y0z", Xyz(0))
            ' Edit vertices: a second press on the current vertex grabs it; a drag straight down
            ' moves it.
            SetMode(f, 4400)
            ' Screen y 2 is map y -2, ten units below the grabbed vertex; x stays 7.
            Mouse(f, "Down", 7, -8) : Mouse(f, "Move", 7, 2) : Mouse(f, "Up", 7, 2)
            Assert.Equal("7x-2y0z", Xyz(0))
            Assert.Equal(4400, Mode(f))
        End Using
    End Sub

    <Fact>
    Public Sub Add_copy_delete_and_explode_change_the_rows()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            SetMode(f, 1095)
            ' Mode 1095 adds a row at the pick, taking the count from 2 to 3; mode 1195 copies the
            ' current row, row 1, so the new row 3 carries Tag B.
            Pick(f, 1, 1)
            Assert.Equal(3, data_count)
            current_index = 1
            SetMode(f, 1195)
            Pick(f, 2, 2)
            Assert.Equal(4, data_count)
            unpack_data_linea(data(3))
            Assert.Equal("B", unpack_data_data(0))
            current_index = 1
            ' Exploding row 1's three vertices keeps (10, 0) in row 1 and appends the other two,
            ' taking the count from 4 to 6; row 5 holds (30, 0) with type 0.
            Click(f.explode_cms)
            Assert.Equal(6, data_count)
            Assert.Equal("10x0y0z", Xyz(1))
            Assert.Equal("30x0y0z", Xyz(5))
            unpack_data_linea(data(5))
            Assert.Equal(0, unpack_svr_mtypa_NOT_FIELDS)
            current_index = 0
            ' Deleting row 0 shifts the rest up, so the former row 1 at (10, 0) becomes row 0.
            Click(f.map_list_delete_cms)
            Assert.Equal(5, data_count)
            Assert.Equal("10x0y0z", Xyz(0))
        End Using
    End Sub

    <Fact>
    Public Sub Line_converted_into_numbered_copies_spread_evenly()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            xyz_pick_array(0, 0) = 0 : xyz_pick_array(1, 0) = 0
            xyz_pick_array(0, 1) = 30 : xyz_pick_array(1, 1) = 0
            xyz_pick_array(0, 2) = 30 : xyz_pick_array(1, 2) = 30
            xyz_pick_count = 3
            ' The path (0,0)-(30,0)-(30,30) is 60 long. Four points spread evenly lie 20 apart at
            ' (0,0), (20,0), (30,10) and (30,30). They are numbered in Tag from 7, so the last
            ' one, in row 4, gets 10.
            f.convert_line_into_vertices(0, 4, "Tag", 7, True)
            Assert.Equal(5, data_count)
            Assert.Equal("0x0y0z", Xyz(0))
            Assert.Equal("20x0y0z", Xyz(2))
            Assert.Equal("30x10y0z", Xyz(3))
            unpack_data_linea(data(4))
            Assert.Equal("30x30y0z", unpack_svr_xyz_NOT_FIELDSs)
            Assert.Equal("10", unpack_data_data(0))
        End Using
    End Sub

    <Fact>
    Public Sub Reposition_moves_the_chosen_groups_by_the_two_picks()
        Using f = NewMap()
            geometry_xyz(0) = "1x1y0z" : geometry_type(0) = 1 : geometry_countt = 1
            annotation_targ_xx(0) = 4 : annotation_targ_y(0) = 4 : annotation_countt = 1
            Using New DialogAnswerer(Function(d, t)
                                         ' For move_objs, objects and sketches are ticked and
                                         ' annotations are not. OK is posted with BeginInvoke so
                                         ' it runs once the dialog is showing; other dialogs get
                                         ' Yes.
                                         Dim mo = TryCast(d, move_objs)
                                         If mo IsNot Nothing Then
                                             mo.ob_cb.Checked = True : mo.sk_cb.Checked = True : mo.an_cb.Checked = False
                                             mo.BeginInvoke(New Action(AddressOf mo.okbut.PerformClick))
                                         Else
                                             d.DialogResult = DialogResult.Yes
                                         End If
                                         Return True
                                     End Function)
                Click(f.repozzy_cms)
                Assert.Equal(895, Mode(f))
                zz1 = 7
                ' The picks (0, 0) and then (5, -2) give an offset of (5, -2). Row 0 moves from
                ' the origin to (5, -2) and the sketch from (1, 1) to (6, -1), while the unticked
                ' annotation stays at x 4; the job then returns to mode 0.
                Pick(f, 0, 0)
                Pick(f, 5, -2)
            End Using
            Assert.Equal("5x-2y0z", Xyz(0))
            Assert.Equal("6x-1y0z", geometry_xyz(0))
            Assert.Equal(4.0, annotation_targ_xx(0))
            Assert.Equal(0, Mode(f))
        End Using
    End Sub

    <Fact>
    Public Sub Measure_distance_and_angle_report_on_the_picks()
        Using f = NewMap()
            ' With no handler, the answerer only records the text of the boxes it sees, in Seen.
            Using a As New DialogAnswerer()
                Click(f.map_list_measure)
                Pick(f, 0, 0) : Pick(f, 3, 4)
                Click(f.map_list_angle)
                ' The 90 degrees is the angle at the first pick between the directions to the
                ' second pick (0, 10) and the third (10, 0).
                Pick(f, 0, 0) : Pick(f, 0, 10) : Pick(f, 10, 0)
                Assert.Contains(a.Seen, Function(s) s.Contains("True Distance Value 5 meters"))
                Assert.Contains(a.Seen, Function(s) s.Contains("Angle 90 degrees"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Sketch_line_and_box_are_stored()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            ' Button36 starts a sketch line that takes one vertex per pick until the finish button
            ' stores it.
            Click(f.Button36)
            Pick(f, 0, 0) : Pick(f, 10, 0) : Pick(f, 10, 5)
            Click(f.map_ml_fin_but)
            Assert.Equal(1, geometry_countt)
            Assert.Equal("0x0y0z10x0y0z10x5y0z", geometry_xyz(0))
            ' Button3 takes two opposite corners and stores a closed box whose corners run from
            ' the first pick along x: (0,10), (4,10), (4,7), (0,7).
            Click(f.Button3)
            Pick(f, 0, 10) : Pick(f, 4, 7)
            Assert.Equal(2, geometry_countt)
            Assert.Equal("0x10y0z4x10y0z4x7y0z0x7y0z", geometry_xyz(1))
            Assert.True(geometry_closed(1))
        End Using
    End Sub

    <Fact>
    Public Sub Annotation_is_added_dragged_resized_and_deleted()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            ' Label34 starts an annotation; after the picks (0, 0) and (10, 0), one annotation
            ' exists with its box at x 10.
            Click(f.Label34)
            Pick(f, 0, 0)
            Pick(f, 10, 0)
            Assert.Equal(1, annotation_countt)
            Assert.Equal(10.0, annotation_box_x(0))
            ' The move handle sits 35 px above the box; dragging it drags the box.
            Mouse(f, "Down", 15, -20) : Mouse(f, "Move", 25, -10) : Mouse(f, "Up", 25, -10)
            ' The drag of 10 px right and 10 px down moves the box's x from 10 to 20.
            Assert.Equal(20.0, annotation_box_x(0))
            Assert.Equal(-10.0, annotation_box_y(0))
            ' The stretch handle sits right below the box's right end.
            Mouse(f, "Down", 35, 30) : Mouse(f, "Move", 40, 33) : Mouse(f, "Up", 40, 33)
            Assert.Equal(25.0, annotation_box_w(0))
            Assert.Equal(13.0, annotation_box_h(0))
            f.annotation_current = 0
            Click(f.delitem_anno_cms)
            Assert.Equal(0, annotation_countt)
        End Using
    End Sub

    <Fact>
    Public Sub Rpa_line_cuts_the_tree_circle_and_keeps_its_area()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            ' Button17 takes a line, here the vertical x = 3 from y -20 to 20, which is stored as
            ' one Mrpa item on finish.
            Click(f.Button17)
            Pick(f, 3, -20) : Pick(f, 3, 20)
            Click(f.map_ml_fin_but)
            Assert.Equal(1, Mrpa_count)
            ' Around (100, 0) a 5-unit circle would span x 95 to 105 and miss the line, giving -1.
            ' At the origin the call returns 0 and leaves the shape in xya_plot_array, with x in
            ' row 1 and y in row 2.
            Assert.Equal(-1S, f.make_rpa(100, 0, 5))
            Assert.Equal(0S, f.make_rpa(0, 0, 5))
            Dim area As Double = 0
            For k = 0 To xya_plot_array_count - 1
                Dim n = (k + 1) Mod xya_plot_array_count
                ' No vertex may lie past the line at x 3, allowing for rounding.
                Assert.True(xya_plot_array(1, k) <= 3.000001)
                ' A shoelace sum, wrapping from the last vertex to the first.
                area += xya_plot_array(1, k) * xya_plot_array(2, n) - xya_plot_array(1, n) * xya_plot_array(2, k)
            Next
            ' The expected area is that of a regular 72-gon of radius 5, (72/2)·25·sin 5°, about
            ' 78.44. So the cut shape keeps the full circle's area to three decimals.
            Assert.Equal(36 * 25 * Math.Sin(5 * Math.PI / 180), Math.Abs(area / 2), 3)
        End Using
    End Sub

    <Fact>
    Public Sub Mouse_move_pans_and_locks_on_map_centres_and_edge_midpoints()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            ' A pan drag past 30 px moves the view on release.
            Mouse(f, "Down", 100, 100) : Mouse(f, "Move", 160, 100) : Mouse(f, "Up", 160, 100)
            ' The 60 px drag to the right moves pview_x by -60.
            Assert.Equal(-60.0, pview_x)
            pview_x = 0
            ' One map circle centred at (50, 20); its stack keeps y with the screen sign.
            ReDim lipkode(0) : ReDim liplayy(0) : ReDim lipodixx(0) : ReDim lipodizz(0) : ReDim nlayers_stata(0)
            ReDim lipod_xy_stak(1, 1)
            lipkode(0) = 10 : lipodizz(0) = -1 : nlayers_stata(0) = True
            ' Column 0 holds 4, and column 1 holds (50, -20) in screen sign, so the circle's
            ' centre is map (50, 20).
            lipod_xy_stak(0, 0) = 4 : lipod_xy_stak(0, 1) = 50 : lipod_xy_stak(1, 1) = -20
            lipoo_total = 1
            Click(f.snapmodeC_lab)
            Click(f.map_list_measure)
            Mouse(f, "Move", 53, -18)
            ' With snap mode C and measuring, the release at map (53, 18), about 3.6 from the
            ' centre, locks the blip on (50, 20) and sets a diameter of 8.
            Mouse(f, "Up", 53, -18)
            Assert.Equal(50.0, f.blip_x(0))
            Assert.Equal(20.0, f.blip_y(0))
            Assert.Equal(8.0, got_map_diar)
            ' Adding a vertex to a line locks on the middle of an edge.
            data(0) = "SVM#2~SVX#0x0y0z10x0y0z~Tag#A~"
            SetMode(f, 4407)
            Mouse(f, "Move", 6, 1)
            Mouse(f, "Up", 6, 1)
            Assert.Equal("0x0y0z5x0y0z10x0y0z", Xyz(0))
        End Using
    End Sub

    <Fact>
    Public Sub Circle_function_draws_each_record_at_its_own_height()
        Using f = NewMap()
            preset_blank_fields(2)
            ' Height is added as field 2 with values 4 and 6 on the two rows. The circle
            ' function's "AHeight" section names that field, so build_drawstak gives two type-1
            ' entries on TREES with diameters 4 and 6.
            fields_namee(2) = "Height" : fields_typk(2) = 106 : fields_count = 3
            data(0) = "SVX#0x0y0z~Tag#A~Height#4~"
            data(1) = "SVX#10x0y0z~Tag#B~Height#6~"
            unpack_colour_packk(False, "ared~bRed~c-65536~d1~")
            unpack_mapset("aTrees~3TREES~Idefault~t0~JCONTINUOUS~L1~K~4Red~" &
                "f1~gtrunks~hUsElAyErRuLe~i~jTrue~kFalse~l~mTREES~n~o~AHeight~B~C~D~E~F~G~H~p1~qTrue~rTrue~sFalse~u~v~w~x~ySOLID~z~M~")
            drawstak_reboot_flagg = False
            f.build_drawstak()
            Assert.Equal({"1 4 TREES", "1 6 TREES"}, Enumerable.Range(0, drawstak_count).Select(Function(i) drawstak_type(i) & " " & drawstak_diam(0, i) & " " & drawstak_layer(i)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Clone_after_read_diameter_is_unticked_adds_one_row_per_pick()
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            ' Force_read_DIAM_mode starts on; applying mult_pick_mod with read diameter unticked
            ' and clone ticked turns it off.
            Force_read_DIAM_mode = True : MOD_PLOT_DIA_field = "Tag" : MOD_PLOT_DIA_FACTOR = 1
            Using m As New mult_pick_mod
                m.Show() : m.read_dia_cb.Checked = False : m.clone_cb.Checked = True : m.Button1.PerformClick()
            End Using
            Assert.False(Force_read_DIAM_mode)
            SetMode(f, 1983)
            xyz_pick_array(0, 0) = 40 : xyz_pick_array(1, 0) = 0 : xyz_pick_array(2, 0) = 0
            xyz_pick_array(0, 1) = 50 : xyz_pick_array(1, 1) = 5 : xyz_pick_array(2, 1) = 0
            xyz_pick_count = 2
            ' In mode 1983 the finish button adds one row per pick in xyz_pick_array, taking the
            ' count from 2 to 4, at (40, 0) and (50, 5).
            Click(f.map_ml_fin_but)
            CLONE_modar = False
            Assert.Equal(4, data_count)
            Assert.Equal("40x0y0z", Xyz(2)) : Assert.Equal("50x5y0z", Xyz(3))
        End Using
    End Sub

    <Fact>
    Public Sub Single_point_record_is_ringed_at_its_own_point()
        Using f = NewMap()
            map_units_factor = 10
            Dim dme = GetType(Form1).GetMethod("draw_move_entity", NI)
            ' The screen box from (40, 140) to (60, 160) surrounds screen (50, 150), where map
            ' (50, -150) falls. The three-vertex record at y -50 with vertex 0 current draws
            ' nothing there.
            decode_xyz_field_stringy("100x-50y0z200x-50y0z300x-50y0z", -1) : current_verticee = 0
            dme.Invoke(f, {CShort(1)})
            Assert.Equal(0, Marked(f, 40, 140, 60, 160))
            ' The single point with no current vertex (-1) is ringed inside that box.
            decode_xyz_field_stringy("50x-150y0z", -1) : current_verticee = -1
            dme.Invoke(f, {CShort(0)})
            Assert.True(Marked(f, 40, 140, 60, 160) > 0)
        End Using
    End Sub

    ''' <summary>Counts the pixels of the map box in the given screen box that are not background.</summary>
    Private Shared Function Marked(f As Form1, x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer) As Integer
        Dim bmp = CType(f.mpb.Image, Bitmap)
        Dim n = 0
        ' The bounds are inclusive, so this is a 21-by-21 box; any pixel that is not WhiteSmoke
        ' counts.
        For x = x0 To x1
            For y = y0 To y1
                If bmp.GetPixel(x, y).ToArgb <> Color.WhiteSmoke.ToArgb Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub Image_is_scaled_by_four_picks_and_cropped_to_file()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_ima_" & Guid.NewGuid().ToString("N") & ".png")
        ' A blank 200-by-100 PNG in the temp folder, placed with its centre at (100, 50) at scale
        ' 1.
        Using b As New Bitmap(200, 100)
            b.Save(path, Imaging.ImageFormat.Png)
        End Using
        Using f = NewMap(), a As New DialogAnswerer(AddressOf Yes)
            map_bitmap_path(0) = path : map_bitmap_stat(0) = True
            map_bitmap_x(0) = 100 : map_bitmap_y(0) = 50 : map_bitmap_bp_x(0) = 0 : map_bitmap_bp_y(0) = 0
            map_bitmap_scale_x(0) = 1 : map_bitmap_scale_y(0) = 1 : map_bitmap_ww(0) = 200 : map_bitmap_h(0) = 100
            map_bitmap_rotatar(0) = 0 : map_bitmap_gammy(0) = 1
            map_bitmapp_total = 1 : map_bitmapp_currentt = 0
            f.set_map_bitmapp(0)
            ' Two image points 20 by 10 apart fall on two map points 40 by 20 apart: scale 2, and
            ' the first image point (90 left of and 40 below the centre) lands on the first map
            ' point.
            Click(f.ima_scale4_cms)
            ' Image points 20 by 10 apart fall on map points 40 by 20 apart, so both scales are
            ' 40/20 = 2. The centre lands at x 50 + 90·2 = 230 and y 60 + 40·2 = 140.
            Pick(f, 10, 10) : Pick(f, 30, 20) : Pick(f, 50, 60) : Pick(f, 90, 80)
            Assert.Equal(2.0, map_bitmap_scale_x(0), 9)
            Assert.Equal(2.0, map_bitmap_scale_y(0), 9)
            Assert.Equal(230.0, map_bitmap_x(0), 9)
            Assert.Equal(140.0, map_bitmap_y(0), 9)
            ' Two image points on one horizontal line give no y scale, and the image stays as it is.
            Click(f.ima_scale4_cms)
            ' The two image points share y 10, so there is a zero y span to divide by.
            Pick(f, 10, 10) : Pick(f, 30, 10) : Pick(f, 50, 60) : Pick(f, 90, 80)
            Assert.Equal({2.0, 2.0, 230.0, 140.0}, {map_bitmap_scale_x(0), map_bitmap_scale_y(0), map_bitmap_x(0), map_bitmap_y(0)})
            ' Crop: the left edge (x 30) is dragged 100 map units, 50 pixels, in.
            Click(f.ima_crop_cms)
            Assert.Equal(8880, Mode(f))
            ' The crop works from mode 8881 with scale_x1 at 0; the move to x 130 and the release
            ' bring the mode back to 8880.
            SetMode(f, 8881) : scale_x1 = 0
            Mouse(f, "Move", 130, 0) : Mouse(f, "Up", 130, 0)
            Assert.Equal(8880, Mode(f))
            ' m4_butt ends the crop at mode 0 and writes the cropped image over the file: 200 - 50
            ' = 150 px wide, with the height unchanged.
            Click(f.m4_butt)
            Assert.Equal(0, Mode(f))
        End Using
        Using b As New Bitmap(path)
            Assert.Equal(150, b.Width)
            Assert.Equal(100, b.Height)
        End Using
        ' The original file is kept beside the cropped one with ".bak" added; both temp files are
        ' then removed.
        Assert.True(File.Exists(path & ".bak"))
        File.Delete(path) : File.Delete(path & ".bak")
    End Sub
End Class

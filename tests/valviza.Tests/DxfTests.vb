Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Most facts run the same steps in dxf_form and in Map_Interface.file_mod_form and expect
''' identical results; both forms read and write the shared main_modw state that Kinds and Circles
''' inspect.
''' </summary>
Public Class DxfTests
    ' Two layers; a line, a closed square polyline and a point on Walls, a circle, an arc and a text on Trees.
    Private Const SmallDxf As String = "0;SECTION;2;HEADER;9;$ACADVER;1;AC1015;0;ENDSEC;" &
        "0;SECTION;2;TABLES;0;TABLE;2;LAYER;70;2;" &
        "0;LAYER;100;AcDbLayerTableRecord;2;Walls;70;0;62;1;" &
        "0;LAYER;100;AcDbLayerTableRecord;2;Trees;70;0;62;3;0;ENDTAB;0;ENDSEC;" &
        "0;SECTION;2;ENTITIES;" &
        "0;LINE;100;AcDbEntity;8;Walls;100;AcDbLine;10;0;20;0;30;0;11;10;21;0;31;0;" &
        "0;LWPOLYLINE;100;AcDbEntity;8;Walls;100;AcDbPolyline;90;4;70;1;10;0;20;20;10;8;20;20;10;8;20;28;10;0;20;28;" &
        "0;POINT;100;AcDbEntity;8;Walls;100;AcDbPoint;10;20;20;5;30;0;" &
        "0;CIRCLE;100;AcDbEntity;8;Trees;100;AcDbCircle;10;5;20;5;30;0;40;2;" &
        "0;ARC;100;AcDbEntity;8;Trees;100;AcDbCircle;10;20;20;20;30;0;40;3;100;AcDbArc;50;0;51;90;" &
        "0;TEXT;100;AcDbEntity;8;Trees;100;AcDbText;10;1;20;1;30;0;40;0.5;1;Oak;50;0;" &
        "0;ENDSEC;0;EOF"

    Friend Shared Function Inv(o As Object, name As String, ParamArray a() As Object) As Object
        ' GetMethod is given only a name, so an overloaded private method throws
        ' AmbiguousMatchException; an exception raised inside the method comes back wrapped in
        ' TargetInvocationException.
        Return o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, a)
    End Function

    ''' <summary>A control or menu item of a form by its field name.</summary>
    Friend Shared Function Ctl(f As Form, name As String) As Object
        ' The name is looked up as a non-public instance property; a name with no such property
        ' makes GetProperty return Nothing and GetValue throw.
        Return f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Friend Shared Function TempFile(ext As String) As String
        ' A Guid in the name keeps each call's path unique; nothing here deletes the files.
        Return IO.Path.Combine(IO.Path.GetTempPath(), "vt_dxf_" & Guid.NewGuid().ToString("N") & ext)
    End Function

    ''' <summary>
    ''' Answers as a user would: each file dialog gets the next path typed in and Open/Save pressed,
    ''' every message box Yes.
    ''' </summary>
    Friend Shared Function Answers(ParamArray paths() As String) As Func(Of Form, String, Boolean)
        ' n lives in the closure, so successive file dialogs of one answerer take paths(0),
        ' paths(1) and so on; a file dialog beyond the last path makes paths(n) fail.
        Dim n As Integer = 0
        Return Function(f, t)
                   ' A form counts as a file dialog only when it has a "File name:" label; any
                   ' other form is answered Yes.
                   Dim lab = f.Controls.OfType(Of Label)().FirstOrDefault(Function(l) l.Text = "File name:")
                   If lab Is Nothing Then
                       f.DialogResult = DialogResult.Yes
                       Return True
                   End If
                   ' The path goes into the combo box whose top is nearest the label's, the one on
                   ' the label's row.
                   f.Controls.OfType(Of ComboBox)().OrderBy(Function(c) Math.Abs(c.Top - lab.Top)).First().Text = paths(n)
                   n += 1
                   ' First throws when the dialog has neither an Open nor a Save button.
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                   Return True
               End Function
    End Function

    Private Shared Sub Click(f As Form, item As String, ParamArray paths() As String)
        ' A button on a tab page is only clickable with its page in front, as for a user.
        Dim c As Control = TryCast(Ctl(f, item), Control)
        ' Walking up through every parent brings each enclosing tab page forward, so nested tabs
        ' work too; a menu item is not a Control, so TryCast gives Nothing and the loop is
        ' skipped.
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        Using a As New DialogAnswerer(Answers(paths))
            ' Ctl returns Object, so PerformClick is bound at run time and serves buttons and menu
            ' items alike.
            Ctl(f, item).PerformClick()
        End Using
    End Sub

    Private Shared Function OpenSmallDxf(f As Form) As String
        Dim p As String = TempFile(".dxf")
        ' The constant keeps DXF group codes and values separated by ";"; splitting writes one per
        ' line, as a DXF file needs.
        File.WriteAllText(p, Join(SmallDxf.Split(";"c), vbCrLf) & vbCrLf)
        Dim axm As String = TempFile(".axm")
        ' The first path answers the open dialog, the second the dialog for the .axm map.
        Click(f, "OpenDXFMapFileToolStripMenuItem", p, axm)
        Return axm
    End Function

    ''' <summary>Entity kinds, sorted, one letter each: Line, Polyline, Circle, Arc, Text, pOint.</summary>
    Private Shared Function Kinds() As String
        Dim s As String = ""
        For i As Integer = 0 To main_modw.lipoo_total - 1
            ' Each code is found in the byte array and the letter at the same position taken; a
            ' code outside it gives index -1 and throws. Sorting makes the result independent of
            ' entity order: SmallDxf's six entities give "ACLOPT".
            s &= "LPCATO"(Array.IndexOf(New Byte() {20, 29, 10, 77, 63, 30}, main_modw.lipkode(i)))
        Next
        Return String.Concat(s.OrderBy(Function(c) c)) & " " & Join(main_modw.nlayers.Take(main_modw.total_nlayers).ToArray(), ",")
    End Function

    ''' <summary>Centre and radius of every circle, in drawing coordinates.</summary>
    Private Shared Function Circles() As String
        Dim s As String = ""
        For i As Integer = 0 To main_modw.lipoo_total - 1
            Dim b As Integer = main_modw.lipodixx(i)
            ' For a circle the point at block start b holds the radius in x and b + 1 holds the
            ' centre, whose stored y is the negative of the drawing y; the circle at (5,5) with
            ' radius 2 gives "5,5 r2;".
            If main_modw.lipkode(i) = 10 Then s &= main_modw.lipod_xy_stak(0, b + 1) & "," & -main_modw.lipod_xy_stak(1, b + 1) & " r" & main_modw.lipod_xy_stak(0, b) & ";"
        Next
        Return s
    End Function

    <Fact>
    Public Sub Dxf_converts_exports_and_reads_back_in_both_programs()
        For Each f As Form In New Form() {New dxf_form, New Map_Interface.file_mod_form}
            Dim axm As String = OpenSmallDxf(f)
            ' One entity of each kind, with layer names expected upper case.
            Assert.Equal("ACLOPT WALLS,TREES", Kinds())
            Assert.True(File.Exists(axm))
            ' Trees holds the circle, the arc and the text.
            Assert.Contains("TREES: 3", main_modw.get_map_statz(True))
            Dim back As String = TempFile(".dxf")
            Click(f, "ExportMapAsDXFToolStripMenuItem", back)
            main_modw.reset_dxf_countz()
            Click(f, "OpenDXFMapFileToolStripMenuItem", back, TempFile(".axm"))
            ' The exported file read back must give the same kinds, layers and circle.
            Assert.Equal("ACLOPT WALLS,TREES", Kinds())
            Assert.Equal("5,5 r2;", Circles())
            f.Dispose()
        Next
        main_modw.database_LIVE_Npath = ""
    End Sub

    <Fact>
    Public Sub Axm_map_is_unloaded_and_reloaded()
        Using f As New dxf_form
            Dim axm As String = OpenSmallDxf(f)
            Click(f, "UnloadMapToolStripMenuItem")
            Assert.Equal(0, main_modw.lipoo_total)
            ' Show makes Button5 visible so PerformClick raises its Click.
            f.Show()
            Click(f, "Button5", axm)
            Assert.Equal("ACLOPT WALLS,TREES", Kinds())
            ' Reloading also records the .axm path in dbase_map_pathh.
            Assert.Equal(axm, main_modw.dbase_map_pathh)
        End Using
    End Sub

    <Fact>
    Public Sub Bulged_polylines_keep_every_straight_edge_in_both_programs()
        ' Closed: two arcs then the closing line; and an arc, a line, then an arc back to the start.
        Dim dxf As String = "0;SECTION;2;HEADER;9;$ACADVER;1;AC1015;0;ENDSEC;" &
            "0;SECTION;2;TABLES;0;TABLE;2;LAYER;70;1;0;LAYER;100;AcDbLayerTableRecord;2;Walls;70;0;62;1;0;ENDTAB;0;ENDSEC;" &
            "0;SECTION;2;ENTITIES;" &
            "0;LWPOLYLINE;100;AcDbEntity;8;Walls;100;AcDbPolyline;90;3;70;1;10;0;20;0;42;0.5;10;10;20;0;42;0.5;10;10;20;10;" &
            "0;LWPOLYLINE;100;AcDbEntity;8;Walls;100;AcDbPolyline;90;3;70;1;10;100;20;0;42;0.5;10;110;20;0;10;110;20;10;42;0.5;" &
            "0;ENDSEC;0;EOF"
        Dim p As String = TempFile(".dxf")
        File.WriteAllText(p, Join(dxf.Split(";"c), vbCrLf) & vbCrLf)
        For Each f As Form In New Form() {New dxf_form, New Map_Interface.file_mod_form}
            Click(f, "OpenDXFMapFileToolStripMenuItem", p, TempFile(".axm"))
            ' Group 42 is the bulge of the segment starting at its vertex: the first polyline has
            ' arcs on two segments and a straight closing edge, the second an arc, a straight edge
            ' and a closing arc; four arcs and two polylines of straight edges give "AAAAPP".
            Assert.Equal("AAAAPP WALLS", Kinds())
            f.Dispose()
        Next
        main_modw.database_LIVE_Npath = ""
    End Sub

    <Fact>
    Public Sub Mtext_codes_and_percent_signs_become_plain_text_in_both_programs()
        For Each f As Form In New Form() {New dxf_form, New Map_Interface.file_mod_form}
            ' "\pxqc;" is dropped and "%%d" becomes the degree sign, while a single "%" stays as
            ' it is.
            Assert.Equal("Oak", Inv(f, "strip_mtext", "\pxqc;Oak"))
            Assert.Equal("50% of 90" & ChrW(176), Inv(f, "strip_mtext", "50% of 90%%d"))
            f.Dispose()
        Next
    End Sub

    ''' <summary>Writes a one-record shape file of the given type: a line from (0, 0) to (10, 0), then what follows its points.</summary>
    Private Shared Function ShapeFile(name As String, typ As Integer, ParamArray after() As Double) As String
        ' The file sits alone in a fresh directory, so its name, which becomes the layer name,
        ' cannot clash.
        Dim dir As String = TempFile("")
        Directory.CreateDirectory(dir)
        Dim p As String = IO.Path.Combine(dir, name & ".shp")
        Using bw As New BinaryWriter(File.Create(p))
            ' Shapefile header words and record headers are big-endian, so be writes the reversed
            ' bytes of BitConverter's little-endian ones.
            Dim be As Action(Of Integer) = Sub(v) bw.Write(BitConverter.GetBytes(v).Reverse().ToArray())
            be(9994) : be(0) : be(0) : be(0) : be(0) : be(0) : be(0)
            ' Version 1000 and the shape type are little-endian, followed by the x/y bounding box
            ' and zero z and m ranges.
            bw.Write(1000) : bw.Write(typ)
            For Each d As Double In {0, 0, 10, 10, 0, 0, 0, 0} : bw.Write(d) : Next
            ' Record 1; content length counts 16-bit words: type 4 + box 32 + part and point
            ' counts 8 + part index 4 + two points 32 = 80 bytes = 40 words, and each trailing
            ' double adds 4 words.
            be(1) : be(40 + 4 * after.Length)
            bw.Write(typ)
            For Each d As Double In {0, 0, 10, 0} : bw.Write(d) : Next
            ' One part of two points, starting at point 0.
            bw.Write(1) : bw.Write(2) : bw.Write(0)
            For Each d As Double In {0, 0, 10, 0} : bw.Write(d) : Next
            For Each d As Double In after : bw.Write(d) : Next
        End Using
        Return p
    End Function

    <Fact>
    Public Sub Shape_file_opens_as_lines_on_a_layer_named_after_it()
        Dim dir As String = TempFile("")
        Directory.CreateDirectory(dir)
        Dim p As String = IO.Path.Combine(dir, "Roads.shp")
        Using bw As New BinaryWriter(File.Create(p))
            Dim be As Action(Of Integer) = Sub(v) bw.Write(BitConverter.GetBytes(v).Reverse().ToArray())
            be(9994) : be(0) : be(0) : be(0) : be(0) : be(0) : be(0)
            bw.Write(1000) : bw.Write(3)
            For Each d As Double In {0, 0, 10, 10, 0, 0, 0, 0} : bw.Write(d) : Next
            be(1) : be(0)
            bw.Write(3)
            For Each d As Double In {0, 0, 10, 10} : bw.Write(d) : Next
            bw.Write(1) : bw.Write(3) : bw.Write(0)
            ' One part of three points, (0,0), (10,0) and (10,10), expected as two lines, "LL".
            For Each d As Double In {0, 0, 10, 0, 10, 10} : bw.Write(d) : Next
        End Using
        Using f As New dxf_form
            Click(f, "LoadShapeFileshpToolStripMenuItem", p)
        End Using
        Assert.Equal("LL Roads", Kinds())
    End Sub

    <Fact>
    Public Sub Shape_file_open_in_another_program_and_a_z_line_without_m_values_open_in_both_programs()
        ' A z line: its z range and one z a point, and no m range.
        Dim z As String = ShapeFile("Pipes", 13, 0, 0, 0, 0)
        ' held is opened below by a second handle with read sharing while the program loads it.
        Dim held As String = ShapeFile("Roads", 3)
        For Each f As Form In New Form() {New dxf_form, New Map_Interface.file_mod_form}
            Click(f, "LoadShapeFileshpToolStripMenuItem", z)
            Assert.Equal("L Pipes", Kinds())
            Using other = File.Open(held, FileMode.Open, FileAccess.Read, FileShare.Read)
                Click(f, "LoadShapeFileshpToolStripMenuItem", held)
            End Using
            ' Each load replaces the previous one: only the Roads line is expected afterwards.
            Assert.Equal("L Roads", Kinds())
            f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub Csv_export_lists_the_labels_set_beside_each_item_of_the_layer_in_both_programs()
        ' The Labels texts T1 at (107,200.5) and Oak at (107,201) lie beside the circle at
        ' (100,200); the circle at (50,50) has none.
        Dim dxf As String = "0;SECTION;2;HEADER;9;$ACADVER;1;AC1015;0;ENDSEC;0;SECTION;2;TABLES;0;TABLE;2;LAYER;70;2;" &
            "0;LAYER;100;AcDbLayerTableRecord;2;Trees;70;0;62;3;" &
            "0;LAYER;100;AcDbLayerTableRecord;2;Labels;70;0;62;1;0;ENDTAB;0;ENDSEC;0;SECTION;2;ENTITIES;" &
            "0;CIRCLE;100;AcDbEntity;8;Trees;100;AcDbCircle;10;100;20;200;30;0;40;2;" &
            "0;CIRCLE;100;AcDbEntity;8;Trees;100;AcDbCircle;10;50;20;50;30;0;40;2;" &
            "0;TEXT;100;AcDbEntity;8;Labels;100;AcDbText;10;107;20;200.5;30;0;40;0.5;1;T1;50;0;" &
            "0;TEXT;100;AcDbEntity;8;Labels;100;AcDbText;10;107;20;201;30;0;40;0.5;1;Oak;50;0;0;ENDSEC;0;EOF"
        For Each f As Form In New Form() {New dxf_form, New Map_Interface.file_mod_form}
            Dim p As String = TempFile(".dxf")
            File.WriteAllText(p, Join(dxf.Split(";"c), vbCrLf) & vbCrLf)
            Click(f, "OpenDXFMapFileToolStripMenuItem", p, TempFile(".axm"))
            ' Clearing first means the expected text can only come from this click.
            Clipboard.Clear()
            ' Index 0 selects Trees, the first layer, whose items are listed.
            CType(Ctl(f, "laya_cb"), ListBox).SelectedIndex = 0
            ' The button is hidden in both designers, so its Click is raised directly.
            Using a As New DialogAnswerer()
                ' OnClick is protected, so Inv raises it; the answerer closes any box the export
                ' shows.
                Inv(Ctl(f, "Button12"), "OnClick", EventArgs.Empty)
            End Using
            ' One line for the labelled circle, T1 then Oak joined by "*"; the unlabelled circle
            ' adds no line.
            Assert.Equal("T1*Oak" & vbCrLf, Clipboard.GetText())
            f.Dispose()
        Next
        main_modw.database_LIVE_Npath = ""
    End Sub

    <Fact>
    Public Sub Layer_tools_erase_inside_box_convert_polylines_and_remove_a_layer()
        Using f As New dxf_form
            OpenSmallDxf(f)
            f.Show()
            ' A box from (-1, -1) to (8, 8) drawn with the mouse holds the circle and the text.
            Click(f, "db_but")
            ' px turns drawing coordinates into pixels of spb: subtract the view position, divide
            ' by the zoom and add half the screen size, with y negated as in the stored
            ' coordinates.
            Dim px = Function(x As Double, y As Double) New MouseEventArgs(MouseButtons.Left, 1,
                CInt((x - main_modw.pview_x) / main_modw.pzoom_ratee + main_modw.screen_width_halff),
                CInt((-y - main_modw.pview_y) / main_modw.pzoom_ratee + main_modw.screen_height_halff), 0)
            ' Mouse down at the top-left corner (-1,8) and up at the bottom-right (8,-1); the line
            ' from (0,0) to (10,0) reaches outside the box and stays.
            Inv(f.spb, "OnMouseDown", px(-1, 8))
            Inv(f.spb, "OnMouseUp", px(8, -1))
            Click(f, "erase_is_but")
            ' Only the circle and the text are expected to be gone.
            Assert.Equal("ALOP WALLS,TREES", Kinds())
            ' The 8 x 8 square on Walls becomes a circle of its centre and mean half side.
            f.laya_cb.SelectedIndex = 0
            Click(f, "ConvertPolylinesIntoCirclesToolStripMenuItem")
            ' The square's corners (0,20) and (8,28) give centre (4,24) and half side 4, so "4,24
            ' r4;".
            Assert.Equal("4,24 r4;", Circles())
            f.laya_cb.SelectedIndex = 1
            Click(f, "RemoveLayerEntitiesToolStripMenuItem")
            ' After the erase Trees held only the arc, so removing it leaves the Walls line and
            ' point plus the new circle, "CLO", while both layers stay listed.
            Assert.Equal("CLO WALLS,TREES", Kinds())
        End Using
    End Sub
End Class

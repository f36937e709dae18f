Partial Module main_modw

    ' ASCII DXF writing on sw (AutoCAD 2000, AC1015, the oldest version the DXF reader of the map
    ' interface takes): header, layer table, entities, end of file. Used by the map interface's
    ' "Export Map as DXF" and by cad_export's "Build DXF File".

    Private Sub dxf_w(ByVal code As Integer, ByVal valu As String)
        sw.WriteLine(code)
        sw.WriteLine(valu)
    End Sub

    Private Function dxf_num(ByVal v As Double) As String
        Return v.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Creates the file and writes the header (with the base point for inserting the drawing) and
    ''' the layer table, then opens the ENTITIES section.
    ''' A colour outside 1..255 is written as 7, since a negative one would mark the layer off.
    ''' </summary>
    Friend Function dxf_start(ByVal pth As String, ByVal laya() As String, ByVal aci() As Integer, ByVal laycount As Integer, Optional ByVal base_x As Double = 0, Optional ByVal base_y As Double = 0) As Boolean
        If Not create_sw(pth) Then Return False
        dxf_w(0, "SECTION") : dxf_w(2, "HEADER")
        dxf_w(9, "$ACADVER") : dxf_w(1, "AC1015")
        dxf_w(9, "$INSBASE") : dxf_w(10, dxf_num(base_x)) : dxf_w(20, dxf_num(base_y)) : dxf_w(30, "0")
        dxf_w(0, "ENDSEC")
        dxf_w(0, "SECTION") : dxf_w(2, "TABLES")
        dxf_w(0, "TABLE") : dxf_w(2, "LAYER") : dxf_w(70, laycount)
        For i As Integer = 0 To laycount - 1
            dxf_w(0, "LAYER")
            dxf_w(100, "AcDbSymbolTableRecord") : dxf_w(100, "AcDbLayerTableRecord")
            dxf_w(2, laya(i)) : dxf_w(70, "0")
            dxf_w(62, If(aci(i) < 1 Or aci(i) > 255, 7, aci(i)))
            dxf_w(6, "CONTINUOUS")
        Next
        dxf_w(0, "ENDTAB") : dxf_w(0, "ENDSEC")
        dxf_w(0, "SECTION") : dxf_w(2, "ENTITIES")
        Return True
    End Function

    Private Sub dxf_ent(ByVal kind As String, ByVal laya As String, ByVal subclass As String, ByVal x As Double, ByVal y As Double)
        dxf_w(0, kind) : dxf_w(100, "AcDbEntity") : dxf_w(8, laya) : dxf_w(100, subclass)
        If subclass = "AcDbPolyline" Then Exit Sub
        dxf_w(10, dxf_num(x)) : dxf_w(20, dxf_num(y)) : dxf_w(30, "0")
    End Sub

    Friend Sub dxf_line(ByVal laya As String, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        dxf_ent("LINE", laya, "AcDbLine", x1, y1)
        dxf_w(11, dxf_num(x2)) : dxf_w(21, dxf_num(y2)) : dxf_w(31, "0")
    End Sub

    ''' <summary>
    ''' Starts a polyline of count vertices; dxf_vertex writes each of them.
    ''' </summary>
    Friend Sub dxf_pline(ByVal laya As String, ByVal count As Integer, ByVal closed As Boolean)
        dxf_ent("LWPOLYLINE", laya, "AcDbPolyline", 0, 0)
        dxf_w(90, count) : dxf_w(70, If(closed, "1", "0"))
    End Sub

    Friend Sub dxf_vertex(ByVal x As Double, ByVal y As Double)
        dxf_w(10, dxf_num(x)) : dxf_w(20, dxf_num(y))
    End Sub

    Friend Sub dxf_circle(ByVal laya As String, ByVal x As Double, ByVal y As Double, ByVal rad As Double)
        dxf_ent("CIRCLE", laya, "AcDbCircle", x, y)
        dxf_w(40, dxf_num(rad))
    End Sub

    ''' <summary>
    ''' Angles in degrees, counter-clockwise from start to end.
    ''' </summary>
    Friend Sub dxf_arc(ByVal laya As String, ByVal x As Double, ByVal y As Double, ByVal rad As Double, ByVal sta As Double, ByVal endd As Double)
        dxf_ent("ARC", laya, "AcDbCircle", x, y)
        dxf_w(40, dxf_num(rad)) : dxf_w(100, "AcDbArc")
        dxf_w(50, dxf_num(sta)) : dxf_w(51, dxf_num(endd))
    End Sub

    ''' <summary>
    ''' A script justification "tl" .. "br" (top, middle, bottom; left, centre, right) as the
    ''' MTEXT attachment point 1 .. 9; anything else as 1, top left.
    ''' </summary>
    Private Function dxf_just(ByVal just As String) As Integer
        Dim r As Integer = "tmb".IndexOf(Left(just.ToLower & " ", 1))
        Dim c As Integer = "lcr".IndexOf(Mid(just.ToLower & "  ", 2, 1))
        If just.Length <> 2 Or r < 0 Or c < 0 Then Return 1
        Return r * 3 + c + 1
    End Function

    ''' <summary>
    ''' A TEXT holds one line, so line breaks become spaces. A justification ("mc" ...) puts the
    ''' text's alignment point, not its baseline start, at (x, y).
    ''' </summary>
    Friend Sub dxf_text(ByVal laya As String, ByVal x As Double, ByVal y As Double, ByVal hgt As Double, ByVal rot As Double, ByVal txt As String, Optional ByVal just As String = "")
        Dim a As Integer = dxf_just(just) - 1
        dxf_ent("TEXT", laya, "AcDbText", x, y)
        dxf_w(40, dxf_num(hgt))
        dxf_w(1, Replace(Replace(Replace(txt & "", vbCrLf, " "), vbCr, " "), vbLf, " "))
        dxf_w(50, dxf_num(rot))
        If just <> "" Then dxf_w(72, a Mod 3) : dxf_w(11, dxf_num(x)) : dxf_w(21, dxf_num(y)) : dxf_w(31, "0")
        dxf_w(100, "AcDbText")
        If just <> "" Then dxf_w(73, 3 - a \ 3)
    End Sub

    ''' <summary>
    ''' Text of several lines (split by "\P") attached at (x, y) by its justification (top left
    ''' when none is given), wid wide; back masks what lies behind it with the drawing's
    ''' background colour.
    ''' </summary>
    Friend Sub dxf_mtext(ByVal laya As String, ByVal x As Double, ByVal y As Double, ByVal hgt As Double, ByVal wid As Double, ByVal txt As String, ByVal back As Boolean, Optional ByVal just As String = "")
        dxf_ent("MTEXT", laya, "AcDbMText", x, y)
        dxf_w(40, dxf_num(hgt)) : dxf_w(41, dxf_num(wid)) : dxf_w(71, dxf_just(just)) : dxf_w(1, txt)
        If back Then dxf_w(90, "2") : dxf_w(45, "1.5")
    End Sub

    Friend Sub dxf_end()
        dxf_w(0, "ENDSEC") : dxf_w(0, "EOF")
        sw.Close()
    End Sub

    ''' <summary>
    ''' Writes the loaded map as a DXF: its layers, then each line, polyline (splines and solids as
    ''' polylines), circle (a donut as its two circles), arc, point and text. The map holds y negated, so
    ''' it is turned back here. False when there is no map or the file cannot be created.
    ''' </summary>
    Friend Function save_map_as_dxf(ByVal pth As String) As Boolean
        If lipoo_total = 0 Then Return False
        If Not dxf_start(pth, nlayers, nlayers_cadcol, total_nlayers) Then Return False
        Dim b, j, n As Integer
        Dim la As String
        For i As Integer = 0 To lipoo_total - 1
            b = lipodixx(i)
            la = nlayers(liplayy(i))
            Select Case lipkode(i)
                Case 20
                    dxf_line(la, lipod_xy_stak(0, b), -lipod_xy_stak(1, b), lipod_xy_stak(0, b + 1), -lipod_xy_stak(1, b + 1))
                Case 29, 44, 33
                    ' A polyline's first slot is (vertex count, closed flag); a solid is three points.
                    If lipkode(i) = 33 Then
                        n = 3
                        dxf_pline(la, n, True)
                    Else
                        n = CInt(lipod_xy_stak(0, b))
                        dxf_pline(la, n, lipod_xy_stak(1, b) = 1)
                        b += 1
                    End If
                    For j = b To b + n - 1
                        dxf_vertex(lipod_xy_stak(0, j), -lipod_xy_stak(1, j))
                    Next
                Case 10, 15
                    dxf_circle(la, lipod_xy_stak(0, b + 1), -lipod_xy_stak(1, b + 1), lipod_xy_stak(0, b))
                    If lipkode(i) = 15 AndAlso lipod_xy_stak(1, b) > 0 Then dxf_circle(la, lipod_xy_stak(0, b + 1), -lipod_xy_stak(1, b + 1), lipod_xy_stak(1, b))
                Case 77
                    dxf_arc(la, lipod_xy_stak(0, b + 2), -lipod_xy_stak(1, b + 2), lipod_xy_stak(0, b), lipod_xy_stak(0, b + 1), lipod_xy_stak(1, b + 1))
                Case 30
                    dxf_ent("POINT", la, "AcDbPoint", lipod_xy_stak(0, b), -lipod_xy_stak(1, b))
                Case 63
                    dxf_text(la, lipod_xy_stak(0, b + 2), -lipod_xy_stak(1, b + 2), lipod_xy_stak(0, b), lipod_xy_stak(1, b), lipod_texti(CInt(lipod_xy_stak(0, b + 1))))
            End Select
        Next
        dxf_end()
        Return True
    End Function

End Module

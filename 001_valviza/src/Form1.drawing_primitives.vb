' Draws map primitives (lines, text, hatched polygons, circles, pies and markers) onto the shared
' graphics surface m_gra. Each method turns world coordinates into pixels the same way: subtract
' view_xx or view_yy, divide by zoom_rrate, then add half the screen size. Shapes are culled
' against mpb's size before drawing. The methods share form-level scratch fields (xx1, yy1, nx1,
' nw1, gp_com, pb_txta) and the shared gp_pen and gp_brush, so each call overwrites what the
' previous one left, and pen width, dash or colour changes persist unless reset. draw_axy_arrayyy
' calls process_hatcha to set gp_brush and hatchBrush before it fills.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Microsoft.Win32

Partial Friend Class Form1
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a four-headed move arrow inside arect: a horizontal and a vertical line inset mn_c
    ''' pixels from the edges, each end tipped with two mn_a-pixel strokes. Both lines sit mn_b
    ''' pixels in from arect's left and top edges, so the cross is centred only when arect's size
    ''' matches annon_rect_x.
    ''' </summary>
    Private Sub draw_anno_move_symm(ByVal arect As Rectangle)
        Dim mn_a As Short = 2 'small gap around selected object.
        ' Width / 2 is a Double, and assigning it to a Short rounds half to even. A width of 15
        ' gives 7.5, stored as 8.
        Dim mn_b As Short = annon_rect_x.Width / 2 'used for annotation crosshair box
        Dim mn_c As Short = 3 'boundary for movement anno dots to text rect.
        Dim mypen As Pen
        mypen = New Pen(Color.DarkRed, 1)
        m_gra.DrawLine(mypen, arect.X + mn_c, arect.Y + mn_b, arect.X + arect.Width - mn_c, arect.Y + mn_b)
        m_gra.DrawLine(mypen, arect.X + mn_b, arect.Y + mn_c, arect.X + mn_b, arect.Y + arect.Height - mn_c)
        ' Left arrowhead: two strokes from the left end going right and up, then right and down.
        m_gra.DrawLine(mypen, arect.X + mn_c, arect.Y + mn_b, arect.X + mn_c + mn_a, arect.Y + mn_b - mn_a)
        m_gra.DrawLine(mypen, arect.X + mn_c, arect.Y + mn_b, arect.X + mn_c + mn_a, arect.Y + mn_b + mn_a)

        m_gra.DrawLine(mypen, arect.X + arect.Width - mn_c, arect.Y + mn_b, arect.X + arect.Width - mn_c - mn_a, arect.Y + mn_b - mn_a)
        m_gra.DrawLine(mypen, arect.X + arect.Width - mn_c, arect.Y + mn_b, arect.X + arect.Width - mn_c - mn_a, arect.Y + mn_b + mn_a)

        m_gra.DrawLine(mypen, arect.X + mn_b, arect.Y + mn_c, arect.X + mn_b + mn_a, arect.Y + mn_c + mn_a)
        m_gra.DrawLine(mypen, arect.X + mn_b, arect.Y + mn_c, arect.X + mn_b - mn_a, arect.Y + mn_c + mn_a)

        m_gra.DrawLine(mypen, arect.X + mn_b, arect.Y + arect.Height - mn_c, arect.X + mn_b + mn_a, arect.Y + arect.Height - mn_c - mn_a)
        m_gra.DrawLine(mypen, arect.X + mn_b, arect.Y + arect.Height - mn_c, arect.X + mn_b - mn_a, arect.Y + arect.Height - mn_c - mn_a)
        ' The pen is created on every call, so it is disposed here.
        mypen.Dispose()
    End Sub

    Friend Sub draw_lineae(ByVal peno As Pen, ByVal txx1 As Double, ByVal tyy1 As Double, ByVal txx2 As Double, ByVal tyy2 As Double)
        ' Any runtime error jumps to herr0, and the line is simply not drawn.
        On Error GoTo herr0
		'world x - mouse x
		xx1 = (txx1 - view_xx) / zoom_rrate
		xx2 = (txx2 - view_xx) / zoom_rrate
		'world y - mouse y
		yy1 = (tyy1 - view_yy) / zoom_rrate
		yy2 = (tyy2 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		xx2 = xx2 + screen_width_halff
		yy2 = yy2 + screen_height_halff
		' Both ends past the same edge means the segment cannot cross the view. For example, xx1 =
		' -10 and xx2 = -500 exits here.
		If xx1 < 0 And xx2 < 0 Then Exit Sub
		If xx1 > mpb.Width And xx2 > mpb.Width Then Exit Sub
		If yy1 < 0 And yy2 < 0 Then Exit Sub
		If yy1 > mpb.Height And yy2 > mpb.Height Then Exit Sub
		' These flags are form-level fields, so they must be reset on every call.
		DL_xy1_flag = False
		DL_xy2_flag = False
		' The comparisons are strict, so a point exactly on an edge counts as out of view.
		If xx1 > 0 And xx1 < mpb.Width Then
			If yy1 > 0 And yy1 < mpb.Height Then
				DL_xy1_flag = True
			End If
		End If
		If xx2 > 0 And xx2 < mpb.Width Then
			If yy2 > 0 And yy2 < mpb.Height Then
				DL_xy2_flag = True
			End If
		End If
		If DL_xy1_flag And DL_xy2_flag Then
			'line entirely in view
			m_gra.DrawLine(peno, Convert.ToSingle(xx1), Convert.ToSingle(yy1), Convert.ToSingle(xx2), Convert.ToSingle(yy2))
		Else
			If DL_xy1_flag = True Or DL_xy2_flag = True Then
				'a point out of view and a point inside
				'is the distance long ?
				zz1 = get_distance_Doublee(xx1, yy1, xx2, yy2)
				' A long segment with one visible end has its hidden end moved to mpb.Width pixels
				' from the visible end, along the same bearing. This keeps the coordinates passed
				' to DrawLine small. Y values are negated for get_bearingd and negated back
				' afterwards.
				If zz1 > 3000 Then
					If DL_xy1_flag = True Then
						zz2 = get_bearingd(xx1, yy1 * -1, xx2, yy2 * -1) 'this is bearing from xx1 to xx2
						xx2 = xx1 + get_ofst_x_dub(zz2, mpb.Width)
						yy2 = yy1 + get_ofst_y_dub(zz2, mpb.Width) * -1
					Else
						zz2 = get_bearingd(xx2, yy2 * -1, xx1, yy1 * -1) 'this is bearing from xx2 to xx1
						xx1 = xx2 + get_ofst_x_dub(zz2, mpb.Width)
						yy1 = yy2 + get_ofst_y_dub(zz2, mpb.Width) * -1
					End If
				End If
				m_gra.DrawLine(peno, Convert.ToSingle(xx1), Convert.ToSingle(yy1), Convert.ToSingle(xx2), Convert.ToSingle(yy2))
			Else
				'determine if the line will be visible
				px1 = get_bearingd(xx1, yy1 * -1, xx2, yy2 * -1) 'this is bearing from xx1 to xx2
				px2 = get_bearingd(xx1, yy1 * -1, screen_width_halff, screen_height_halff * -1) 'bearing from xx1 to screen center
				px1 = px2 - px1 'angle to centerscreen from ln start
				If px1 < 0 Then px1 += 360
				py1 = get_distance_Doublee(xx1, yy1, screen_width_halff, screen_height_halff)
				py2 = Math.Abs(get_ofst_x_dub(px1, py1)) 'ofst from  center screen 
				If py2 > mpb.Width Then Exit Sub
				'line will be visible
				'move lines with big offsets, otherwise graphics PATH will be too big at high zoom levels and causes problems
				zz1 = get_distance_Doublee(xx1, yy1, screen_width_halff, screen_height_halff)
				' An end farther than 5000 pixels from the centre is pulled toward the other end
				' by its excess. An end 8000 pixels away moves 3000 pixels along the line.
				If zz1 > 5000 Then
					zz2 = get_bearingd(xx1, yy1 * -1, xx2, yy2 * -1)
					xx1 = xx1 + get_ofst_x_dub(zz2, zz1 - 5000)
					yy1 = yy1 + get_ofst_y_dub(zz2, zz1 - 5000) * -1
				End If
				zz1 = get_distance_Doublee(xx2, yy2, screen_width_halff, screen_height_halff)
				If zz1 > 5000 Then
					zz2 = get_bearingd(xx2, yy2 * -1, xx1, yy1 * -1)
					xx2 = xx2 + get_ofst_x_dub(zz2, zz1 - 5000)
					yy2 = yy2 + get_ofst_y_dub(zz2, zz1 - 5000) * -1
				End If
				m_gra.DrawLine(peno, Convert.ToSingle(xx1), Convert.ToSingle(yy1), Convert.ToSingle(xx2), Convert.ToSingle(yy2))
			End If
		End If

herr0:
	End Sub
	''' <summary>
	''' Draws trimmed text centred on the point, using symbol_drawFormat_cent. The size is scaled to
	''' pixels; for example, tsize 2 with map_units_factor 10 and zoom_rrate 2 gives 10 px. Text
	''' below 5 px is skipped.
	''' </summary>
	Friend Sub draw_sym_text(ByVal naz As String, ByVal xx1 As Double, ByVal yy1 As Double, ByVal tsize As Single)
		naz = Trim(naz)
		If naz = "" Then Exit Sub
		tsize = tsize * map_units_factor / zoom_rrate
		'note, this is the text size in pixels, not the text height, which is used for other text
		If tsize < 5 Then Exit Sub
        ' pb_txta is shared and rebuilt on every call, so the previous font is disposed first.
        If pb_txta IsNot Nothing Then pb_txta.Dispose()
        pb_txta = New Font("Microsoft Sans Serif", tsize, GraphicsUnit.Pixel)
		xx1 = (xx1 - view_xx) / zoom_rrate
		yy1 = (yy1 - view_yy) / zoom_rrate
		xx1 += screen_width_halff
		yy1 += screen_height_halff
		nx1 = Convert.ToSingle(xx1)
		ny1 = Convert.ToSingle(yy1)

        m_gra.DrawString(naz, pb_txta, gp_brush, nx1, ny1, symbol_drawFormat_cent)
	End Sub 'draw_sym_text
	''' <summary>
	''' Draws text with its top-left at the point. Unless hide_bg is set, the text sits on a
	''' measured background box that is DimGray or AntiqueWhite, depending on use_black_bggg. The
	''' empty check comes after the font is built, so an empty tag still replaces pb_txta.
	''' </summary>
	Friend Sub draw_tag_text(ByVal hide_bg As Boolean, ByVal naz As String, ByVal xx1 As Double, ByVal yy1 As Double, ByVal tsize As Single)
		tsize = tsize * map_units_factor / zoom_rrate
		If tsize < 5 Then Exit Sub
        If pb_txta IsNot Nothing Then pb_txta.Dispose()
        pb_txta = New Font("Microsoft Sans Serif", tsize, GraphicsUnit.Pixel)
		xx1 = (xx1 - view_xx) / zoom_rrate
		yy1 = (yy1 - view_yy) / zoom_rrate
		xx1 += screen_width_halff
		yy1 += screen_height_halff
		nx1 = Convert.ToSingle(xx1)
		ny1 = Convert.ToSingle(yy1)
		naz = Trim(naz)
		If naz = "" Then Exit Sub
		If hide_bg = False Then
			sizeoftext = TextRenderer.MeasureText(naz, pb_txta)
			' Converting the Single coordinates to the Integer Rectangle rounds them.
			text_op_rectt = New Rectangle(nx1, ny1, sizeoftext.Width, sizeoftext.Height)
			If use_black_bggg Then
                m_gra.FillRectangle(Brushes.DimGray, text_op_rectt)
			Else
                m_gra.FillRectangle(Brushes.AntiqueWhite, text_op_rectt)
			End If
		End If
        m_gra.DrawString(naz, pb_txta, gp_brush, nx1, ny1)
	End Sub
	''' <summary>
	''' The font size is fixed at one map unit scaled to pixels. ny1 holds that size first, then the
	''' y position, which puts the word one text height above the point. Code 29 draws in red and
	''' anything else in orange, and gp_brush keeps that colour after return.
	''' </summary>
	Friend Sub draw_error_text(ByVal drawerr As Short, ByVal xx1 As Double, ByVal yy1 As Double)
		ny1 = 1 * map_units_factor / zoom_rrate
		If ny1 < 5 Then Exit Sub
        If pb_txta IsNot Nothing Then pb_txta.Dispose()
        pb_txta = New Font("Microsoft Sans Serif", ny1, GraphicsUnit.Pixel)
		xx1 = (xx1 - view_xx) / zoom_rrate
		yy1 = (yy1 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		nx1 = Convert.ToSingle(xx1)
		ny1 = Convert.ToSingle(yy1 - ny1)
		gp_brush.Color = Color.Orange
		If drawerr = 29 Then
			gp_brush.Color = Color.Red
		End If

        m_gra.DrawString("Error", pb_txta, gp_brush, nx1, ny1)
	End Sub
	''' <summary>
	''' Only the anchor point is tested against the view, so text starting just off the left or top
	''' edge is not drawn even if part of it would show. It uses the caller's font with the shared
	''' gp_brush.
	''' </summary>
	Friend Sub draw_text(ByVal sumd As String, ByVal fontt As Font, ByVal xx1 As Double, ByVal yy1 As Double, ByVal do_bg As Boolean)
		'world x - mouse x
		xx1 = (xx1 - view_xx) / zoom_rrate
		'world y - mouse y
		yy1 = (yy1 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		If xx1 < 0 Then Exit Sub
		If xx1 > mpb.Width Then Exit Sub
		If yy1 < 0 Then Exit Sub
		If yy1 > mpb.Height Then Exit Sub
		nx1 = Convert.ToSingle(xx1)
		ny1 = Convert.ToSingle(yy1)
		If do_bg Then
			sizeoftext = TextRenderer.MeasureText(sumd, fontt)
			' The background box is 5 px narrower than the measured text width.
			text_op_rectt = New Rectangle(nx1, ny1, sizeoftext.Width - 5, sizeoftext.Height)
            m_gra.FillRectangle(Brushes.LightYellow, text_op_rectt)
		End If
        m_gra.DrawString(sumd, fontt, gp_brush, nx1, ny1)
	End Sub
	''' <summary>
	''' Prepares the fill for a drawstak entry and returns -1 when hatching is off, 0 for a solid
	''' fill with gp_brush, or 1 for hatchBrush. The colour comes from the entry's own hatch colour
	''' if that is set, otherwise from its layer, otherwise from gp_pen.
	''' </summary>
	Friend Function process_hatcha(ByVal indyex As Integer) As Short
        If drawstak_hatch_on(indyex) = False Then process_hatcha = -1 : Exit Function
		gp_brush.Color = gp_pen.Color
		Dim keer As String
		Dim dind As Integer
		If drawstak_hatch_col_onn(indyex) Then
			' A negative index from get_colour_indexx means no match, and the fixed fallback
			' string is used instead.
			dind = get_colour_indexx(drawstak_hatch_cola(indyex))
			If dind >= 0 Then
				keer = unpack_colour_k_col(dind)
			Else
				keer = "-16777216"
			End If
			' Colour strings are parsed with Val into an ARGB integer.
			gp_brush.Color = Color.FromArgb(Val(keer))
		Else
            If drawstak_hatch_laya(indyex) <> "" Then gp_brush.Color = Color.FromArgb(Val(get_layer_color(drawstak_hatch_laya(indyex))))
		End If
		' The name check ignores case. Every name other than "solid" gets the same DottedDiamond
		' pattern.
		If drawstak_hatch_name(indyex).ToLower = "solid" Then
			process_hatcha = 0
		Else
			If hatchBrush IsNot Nothing Then hatchBrush.Dispose()
			hatchBrush = New HatchBrush(HatchStyle.DottedDiamond, gp_brush.Color, Color.Transparent)
			process_hatcha = 1
		End If
	End Function
	''' <summary>
	''' Draws the current point list xya_plot_array, whose rows 1 and 2 hold x and y. With moda 0 it
	''' draws the shape normally, and with moda 1 it draws a preview with guide lines to (moda_x,
	''' moda_y). An otype of 3 means a closed polygon.
	''' </summary>
	Friend Sub draw_axy_arrayyy(ByVal moda As Short, ByVal otype As Short, ByVal drawstak_idx As Integer, ByVal moda_x As Double, ByVal moda_y As Double)
		' DrawLines needs at least two points, so shorter lists are skipped.
		If xya_plot_array_count < 2 Then Exit Sub
		ReDim gp_com(xya_plot_array_count - 1)
		For gp_int_1 = 0 To xya_plot_array_count - 1
			xx1 = (xya_plot_array(1, gp_int_1) - view_xx) / zoom_rrate
			' Stored y grows upward, so it is negated before projection.
			yy1 = (xya_plot_array(2, gp_int_1) * -1 - view_yy) / zoom_rrate
			xx1 = xx1 + screen_width_halff
			yy1 = yy1 + screen_height_halff
			' Clamping keeps GDI+ coordinates bounded; a screen x of 15000 becomes 9999.
			If xx1 > 9999 Then xx1 = 9999
			If xx1 < -9999 Then xx1 = -9999
			If yy1 > 9999 Then yy1 = 9999
			If yy1 < -9999 Then yy1 = -9999
			gp_com(gp_int_1).X = xx1
			gp_com(gp_int_1).Y = yy1
		Next
		If moda = 0 Then
			If otype = 3 Then
				If show_hatch Then
					' otype is reused to hold process_hatcha's result. A result of -1 skips both
					' fills, but the outline is still drawn.
					otype = process_hatcha(drawstak_idx)
					If otype = 1 Then m_gra.FillPolygon(hatchBrush, gp_com)
					If otype = 0 Then m_gra.FillPolygon(gp_brush, gp_com)
				End If
				m_gra.DrawPolygon(gp_pen, gp_com)
			Else
				m_gra.DrawLines(gp_pen, gp_com)
			End If
		ElseIf moda = 1 Then
			If otype = 3 Then
				m_gra.DrawPolygon(gp_pen, gp_com)
			Else
				m_gra.DrawLines(gp_pen, gp_com)
			End If
			'give some indication where the line will connect next, if not a polygon
			gp_pen.Width = 1
			gp_pen.DashStyle = Drawing.Drawing2D.DashStyle.DashDotDot
			xx1 = (moda_x - view_xx) / zoom_rrate
			yy1 = (moda_y * -1 - view_yy) / zoom_rrate
			nw1 = xx1 + screen_width_halff
			nh1 = yy1 + screen_height_halff
			' A guide runs from every third vertex; with 7 points that is vertices 0, 3 and 6.
			For gp_int_1 = 0 To xya_plot_array_count - 1 Step 3
				nx1 = gp_com(gp_int_1).X
				ny1 = gp_com(gp_int_1).Y
				m_gra.DrawLine(gp_pen, nx1, ny1, nw1, nh1)
			Next
			gp_pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
		End If
	End Sub
	''' <summary>
	''' Highlights a selection with a dashed crosshair and a layered ring: a 6 px ring in mcol, a 3
	''' px white ring, then a dashed black one. The radius in pixels is capped at max_pix when
	''' max_pix is positive, and a radius under 2 px draws nothing.
	''' </summary>
	Friend Sub draw_selected_object_circlee(ByVal mcol As System.Drawing.Color, ByVal txx1 As Double, ByVal tyy1 As Double, ByVal radiuz As Double, ByVal max_pix As Short)
		On Error GoTo herr0
		'circle
		'world x - mouse x
		xx1 = (txx1 - view_xx) / zoom_rrate
		'world y - mouse y
		yy1 = (tyy1 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		nw1 = radiuz / zoom_rrate
		If max_pix > 0 Then
			If nw1 > max_pix Then
				nw1 = max_pix ' choosen_maxpix
			End If
		End If
		If nw1 < 2 Then Exit Sub
		If xx1 + nw1 < 0 Then Exit Sub
		If xx1 - nw1 > mpb.Width Then Exit Sub
		If yy1 + nw1 < 0 Then Exit Sub
		If yy1 - nw1 > mpb.Height Then Exit Sub
		' Exits when the centre lies above-left of the view and the radius reaches past both the
		' right and bottom edges.
		If xx1 < 0 And xx1 + nw1 > mpb.Width And yy1 < 0 And yy1 + nw1 > mpb.Height Then Exit Sub
		nx1 = Convert.ToSingle(xx1)
		ny1 = Convert.ToSingle(yy1)
		gp_pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
		gp_pen.Width = 1
		gp_pen.Color = mcol
		m_gra.DrawLine(gp_pen, nx1 - nw1, ny1, nx1 + nw1, ny1)
		m_gra.DrawLine(gp_pen, nx1, ny1 + nw1, nx1, ny1 - (nw1))
		gp_pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
		gp_pen.Width = 6
		m_gra.DrawEllipse(gp_pen, nx1 - nw1, ny1 - nw1, nw1 * 2, nw1 * 2)
		gp_pen.Width = 3
		gp_pen.Color = Color.White
		m_gra.DrawEllipse(gp_pen, nx1 - nw1, ny1 - nw1, nw1 * 2, nw1 * 2)
		gp_pen.Color = Color.Black
		gp_pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
		m_gra.DrawEllipse(gp_pen, nx1 - nw1, ny1 - nw1, nw1 * 2, nw1 * 2)
' The error path also lands here, so the dash style is reset either way. The width stays 3 and the
' colour black.
herr0:
		gp_pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
	End Sub
	''' <summary>
	''' Projects both corners, then orders them so the rectangle gets a non-negative width and
	''' height whatever corners the caller passes.
	''' </summary>
	Friend Sub draw_box(ByVal peno As Pen, ByVal txx1 As Double, ByVal tyy1 As Double, ByVal txx2 As Double, ByVal tyy2 As Double)
		On Error GoTo herr0
		'draw a box around text
		xx1 = (txx1 - view_xx) / zoom_rrate
		xx2 = (txx2 - view_xx) / zoom_rrate
		yy1 = (tyy1 - view_yy) / zoom_rrate
		yy2 = (tyy2 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		xx2 = xx2 + screen_width_halff
		yy2 = yy2 + screen_height_halff
		If xx2 < xx1 Then
			zz1 = xx1 : xx1 = xx2 : xx2 = zz1
		End If
		If yy2 < yy1 Then
			zz1 = yy1 : yy1 = yy2 : yy2 = zz1
		End If
		m_gra.DrawRectangle(peno, Convert.ToSingle(xx1), Convert.ToSingle(yy1), Convert.ToSingle(xx2 - xx1), Convert.ToSingle(yy2 - yy1))
herr0:
	End Sub

	''' <summary>
	''' Returns the drawn diameter in pixels, 1 when the radius is under 1 px, or -1 when the circle
	''' is culled. The min_pix clamp runs after the max_pix clamp, so min_pix wins if it is larger.
	''' </summary>
	Friend Function draw_circle(ByVal filly As Boolean, ByVal txx1 As Double, ByVal tyy1 As Double, ByVal radiuz As Double, ByVal max_pix As Short, ByVal min_pix As Short) As Single
		On Error Resume Next
		'circle
		'world x - mouse x
		xx1 = (txx1 - view_xx) / zoom_rrate
		'world y - mouse y
		yy1 = (tyy1 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		nw1 = radiuz / zoom_rrate
		If max_pix > 0 Then
			If nw1 > max_pix Then
				nw1 = max_pix ' choosen_maxpix
			End If
		End If
		If min_pix > 0 Then
			If nw1 < min_pix Then
				nw1 = min_pix ' min_pix
			End If
		End If
		If nw1 < 1 Then draw_circle = 1 : Exit Function
		If xx1 + nw1 < 0 Then draw_circle = -1 : Exit Function
		If xx1 - nw1 > mpb.Width Then draw_circle = -1 : Exit Function
		If yy1 + nw1 < 0 Then draw_circle = -1 : Exit Function
		If yy1 - nw1 > mpb.Height Then draw_circle = -1 : Exit Function
		' If even the farthest view corner lies inside the circle, the outline is off-screen. For
		' an 800x600 view centred at (400,300), that corner is 500 px away, so a radius of 600
		' returns -1.
		If (Math.Max(Math.Abs(xx1), Math.Abs(xx1 - mpb.Width)) ^ 2 + Math.Max(Math.Abs(yy1), Math.Abs(yy1 - mpb.Height)) ^ 2) < nw1 ^ 2 Then draw_circle = -1 : Exit Function
		nx1 = Convert.ToSingle(xx1)
		ny1 = Convert.ToSingle(yy1)
		If filly Then m_gra.FillEllipse(gp_brush, nx1 - nw1, ny1 - nw1, nw1 * 2, nw1 * 2)
		m_gra.DrawEllipse(gp_pen, nx1 - nw1, ny1 - nw1, nw1 * 2, nw1 * 2)
		draw_circle = nw1 * 2
	End Function
	''' <summary>
	''' Draws a pie wedge centred on the point, with the radius converted to pixels. ang1 and ang2
	''' are turned into a GDI+ start angle and a sweep.
	''' </summary>
	Friend Sub draw_piee(ByVal filly As Boolean, ByVal txx1 As Double, ByVal tyy1 As Double, ByVal ang1 As Single, ByVal ang2 As Single, ByVal radi As Double)
		'pie on screen center from mouse move action
		xx1 = (txx1 - view_xx) / zoom_rrate
		yy1 = (tyy1 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		xx2 = radi / zoom_rrate
		xx1 = xx1 - xx2
		yy1 = yy1 - xx2
		nx1 = Convert.ToSingle(xx1)
		ny1 = Convert.ToSingle(yy1)
		nw1 = xx2 * 2
		If nw1 < 2 Then Exit Sub
		' The sweep runs from ang1 to ang2, wrapped into 0 to 360. Subtracting 90 turns a zero
		' that points up into GDI+'s zero, which points along the x axis. For example, ang1 30 and
		' ang2 10 give start 300 and sweep 340.
		ang2 = ang2 - ang1
		ang1 = ang1 - 90
		If ang1 < 0 Then ang1 = ang1 + 360
		If ang2 < 0 Then ang2 = ang2 + 360

		If filly Then m_gra.FillPie(gp_brush, nx1, ny1, nw1, nw1, ang1, ang2)
		m_gra.DrawPie(gp_pen, nx1, ny1, nw1, nw1, ang1, ang2)
	End Sub
	''' <summary>
	''' Returns 0 if the point is off-screen, or -1 after drawing. It draws an inner diamond with
	''' half-diagonal siza in inner_koll, pushes each vertex 6 px further out, redraws the diamond
	''' in outer_koll, and labels it in pb_txt_n8. With siza 5 at (100,100), the inner left vertex
	''' is (95,100) and the outer one is (89,100).
	''' </summary>
	Friend Function draw_picked_marker_gps(ByVal txx1 As Double, ByVal tyy1 As Double, ByVal taxt As String, ByVal outer_koll As System.Drawing.Color, ByVal inner_koll As System.Drawing.Color, ByVal siza As Short) As Single
		xx1 = (txx1 - view_xx) / zoom_rrate
		yy1 = (tyy1 - view_yy) / zoom_rrate
		xx1 = xx1 + screen_width_halff
		yy1 = yy1 + screen_height_halff
		If xx1 < 0 Then
			Return 0
		ElseIf xx1 > mpb.Width Then
			Return 0
		ElseIf yy1 < 0 Then
			Return 0
		ElseIf yy1 > mpb.Height Then
			Return 0
		End If

		ReDim gp_com(3)
		gp_com(0).X = xx1 - siza
		gp_com(0).Y = yy1
		gp_com(1).X = xx1
		gp_com(1).Y = yy1 - siza
		gp_com(2).X = xx1 + siza
		gp_com(2).Y = yy1
		gp_com(3).X = xx1
		gp_com(3).Y = yy1 + siza
		' The width of 3 is left on gp_pen after return.
		gp_pen.Width = 3
		gp_pen.Color = inner_koll
		m_gra.DrawPolygon(gp_pen, gp_com)
		gp_com(0).X = gp_com(0).X - 6
		gp_com(1).Y = gp_com(1).Y - 6
		gp_com(2).X = gp_com(2).X + 6
		gp_com(3).Y = gp_com(3).Y + 6
		gp_pen.Color = outer_koll
		m_gra.DrawPolygon(gp_pen, gp_com)
		If taxt <> "" Then
			m_gra.DrawString(taxt, pb_txt_n8, Brushes.Black, xx1 + 2, yy1 + 5)
		End If


		Return -1
	End Function

End Class

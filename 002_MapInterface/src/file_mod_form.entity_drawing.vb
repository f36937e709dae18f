' Draws one entry of the draw list onto the shared graphics surface q_gra and reports whether
' anything was drawn. The index gp_mint selects a shape code in lipkode, a layer in liplayy and a
' start row lipodixx in the two-row coordinate stack lipod_xy_stak (row 0 holds x, row 1 holds y).
' Each branch culls the shape against the screen limits, maps world points to pixels as (world -
' view) / zoom_rrate + half screen size, and then draws it. When bounding-box display is on, a
' shape lying wholly inside the box is drawn in magenta and can be flagged in lipstat. The scratch
' values (gp_int_*, xx1, nx1, gp_com and the pens) are class fields that each call overwrites, and
' the method returns True only after it draws and bumps ents_drawn_counta.
Partial Public Class file_mod_form
	Inherits System.Windows.Forms.Form

	Private Function do_qq_entity(ByVal gp_mint As Integer) As Boolean
		On Error GoTo errols
		' draw one entity of the draw list on the screen

		' CHOOSE THE SCREEN COLOUR HERE
		If boun_boxx_dspit = True Then
			' always draw in black
			dspar_pen.Color = Color.Black
			' The width is reset on every call because the code 15 branch leaves dspar_pen at its
			' band width.
			dspar_pen.Width = 1.0F
		Else
			' do colouring and black if not current screen
			dspar_pen.Width = 1.0F

			' select screen colour
			dspar_pen.Color = Color.FromArgb(nlayers_prgcol(liplayy(gp_mint)))
			unpackar_resource_set_linetype_colour(nlayers_ltn(liplayy(gp_mint)), lipodizz(gp_mint))
			' Gray out other layers is TRUE

			If current_nlayers >= 0 Then
				' A current layer index of zero or more enables the highlight rules: that layer is
				' drawn 3 px wide even when nlayers_stata is False, while other layers are skipped
				' when their flag is False.
				If dspa_sel_rb.Checked = True Then

					If current_nlayers = liplayy(gp_mint) Then

						dspar_pen.Width = 3.0F

					Else
						' With the gray-out option checked, every layer except the current one is
						' drawn in gray instead of its own colour.
						dspar_pen.Color = Color.Gray
						If nlayers_stata(liplayy(gp_mint)) = False Then Return False

					End If
				Else
					If current_nlayers = liplayy(gp_mint) Then

						dspar_pen.Width = 3.0F

					Else

						If nlayers_stata(liplayy(gp_mint)) = False Then Return False

					End If

				End If

			Else
				' With no current layer, the per-layer flag alone decides whether the entity is
				' drawn.
				If nlayers_stata(liplayy(gp_mint)) = False Then Return False


			End If


		End If

		' The row at lipodixx is a header: row 0 holds the point count n and row 1 holds 1 when
		' the shape is closed; the n points follow in rows lipodixx+1 to lipodixx+n.
		If lipkode(gp_mint) = 29 Then                       ' Draw Rounded Polygon (Polys&Splines)
			gp_int_3 = lipod_xy_stak(0, lipodixx(gp_mint))
			' A line needs at least two points; counts of 0 or 1 draw nothing.
			If gp_int_3 < 2 Then Return False
			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				' The four counting loops cull the shape only when every point lies beyond the
				' same edge. Points spread across different edges still fall through and get
				' drawn.
				If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) < left_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) > rght_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				' y is negated before it is compared with top_scrn and bot_scrn, so those limits
				' use the opposite y sign to the stored points.
				If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 < top_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 > bot_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			' --------------------------
			gp_int_2 = lipodixx(gp_mint)
			gp_int_1 = lipod_xy_stak(0, gp_int_2) - 1
			gp_int_2 += 1
			' The array gets one extra slot when the shape is closed. For example, n = 4 closed
			' gives ReDim gp_com(4), five points, and the last slot repeats point 0 so DrawLines
			' closes the outline.
			If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then gp_int_1 += 1
			ReDim gp_com(gp_int_1)
			For gp_int_1 = 0 To lipod_xy_stak(0, lipodixx(gp_mint)) - 1

				' Example: x = 150, view_xx = 100 and zoom_rrate = 0.5 give 100, and a half width
				' of 400 puts the point at pixel 500.
				xx1 = (lipod_xy_stak(0, gp_int_1 + gp_int_2) - view_xx) / zoom_rrate
				yy1 = (lipod_xy_stak(1, gp_int_1 + gp_int_2) - view_yy) / zoom_rrate
				gp_com(gp_int_1).X = xx1 + screen_width_halff
				gp_com(gp_int_1).Y = yy1 + screen_height_halff

			Next
			If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then
				gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).X = gp_com(0).X
				gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).Y = gp_com(0).Y
			End If
			If boun_boxx_dspit = True Then
				gp_boolean = False
				For gp_int_1 = 0 To gp_int_3 - 1
					' The box test treats a point on the box edge as inside, since only strict <
					' and > count as outside. The short-point branches below need strictly inside
					' instead.
					If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) < boun_box_x1 Then
						gp_boolean = True
						Exit For
					End If
				Next
				If gp_boolean = False Then
					For gp_int_1 = 0 To gp_int_3 - 1
						If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) > boun_box_x2 Then
							gp_boolean = True
							Exit For
						End If
					Next
					If gp_boolean = False Then
						For gp_int_1 = 0 To gp_int_3 - 1
							If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) < boun_box_y1 Then
								gp_boolean = True
								Exit For
							End If
						Next
						If gp_boolean = False Then
							For gp_int_1 = 0 To gp_int_3 - 1
								If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) > boun_box_y2 Then
									gp_boolean = True
									Exit For
								End If
							Next
							If gp_boolean = False Then
								' lipstat is set only while marking is on; the magenta drawing
								' happens in either case.
								If boun_boxx_markit = True Then lipstat(gp_mint) = True
								q_gra.DrawLines(Pens.Magenta, gp_com)
								ents_drawn_counta += 1
								Return True
							End If
						End If
					End If
				End If
			End If

			q_gra.DrawLines(dspar_pen, gp_com)
			ents_drawn_counta += 1
			Return True
		End If
		' Uses the same point layout, culling and box test as code 29, but draws a smooth curve
		' through the points. The magenta highlight still joins them with straight lines.
		If lipkode(gp_mint) = 44 Then                       ' create sineline real screen drawing with standard pen program

			gp_int_3 = lipod_xy_stak(0, lipodixx(gp_mint))
			If gp_int_3 < 2 Then Return False

			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) < left_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) > rght_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 < top_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			gp_int_2 = 0
			For gp_int_1 = 0 To gp_int_3 - 1
				If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 > bot_scrn Then gp_int_2 += 1
			Next
			If gp_int_2 = gp_int_3 Then Return False
			' --------------------------
			gp_int_2 = lipodixx(gp_mint)
			gp_int_1 = lipod_xy_stak(0, gp_int_2) - 1
			gp_int_2 += 1
			If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then gp_int_1 += 1
			ReDim gp_com(gp_int_1)
			For gp_int_1 = 0 To lipod_xy_stak(0, lipodixx(gp_mint)) - 1

				xx1 = (lipod_xy_stak(0, gp_int_1 + gp_int_2) - view_xx) / zoom_rrate
				yy1 = (lipod_xy_stak(1, gp_int_1 + gp_int_2) - view_yy) / zoom_rrate
				gp_com(gp_int_1).X = xx1 + screen_width_halff
				gp_com(gp_int_1).Y = yy1 + screen_height_halff

			Next
			If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then
				gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).X = gp_com(0).X
				gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).Y = gp_com(0).Y
			End If
			If boun_boxx_dspit = True Then
				gp_boolean = False
				For gp_int_1 = 0 To gp_int_3 - 1
					If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) < boun_box_x1 Then
						gp_boolean = True
						Exit For
					End If
				Next
				If gp_boolean = False Then
					For gp_int_1 = 0 To gp_int_3 - 1
						If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) > boun_box_x2 Then
							gp_boolean = True
							Exit For
						End If
					Next
					If gp_boolean = False Then
						For gp_int_1 = 0 To gp_int_3 - 1
							If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) < boun_box_y1 Then
								gp_boolean = True
								Exit For
							End If
						Next
						If gp_boolean = False Then
							For gp_int_1 = 0 To gp_int_3 - 1
								If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) > boun_box_y2 Then
									gp_boolean = True
									Exit For
								End If
							Next
							If gp_boolean = False Then
								If boun_boxx_markit = True Then lipstat(gp_mint) = True
								q_gra.DrawLines(Pens.Magenta, gp_com)
								ents_drawn_counta += 1
								Return True
							End If
						End If
					End If
				End If
			End If

			' DrawCurve passes through every point in gp_com, including the repeated first point
			' of a closed shape.
			q_gra.DrawCurve(dspar_pen, gp_com)
			ents_drawn_counta += 1
			Return True
		End If
		'-----------------------------------------------------------------COMMAND = 20 LINE  standard pen program

		If lipkode(gp_mint) = 20 Then
			' The line's two end points sit in consecutive rows starting at lipodixx.
			xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
			xx2 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
			yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
			yy2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)


			' A line is skipped only when both ends lie past the same edge, so a line crossing the
			' whole screen is still drawn.
			If xx1 < left_scrn And xx2 < left_scrn Then Return False
			If xx1 > rght_scrn And xx2 > rght_scrn Then Return False
			If yy1 * -1 < top_scrn And yy2 * -1 < top_scrn Then Return False
			If yy1 * -1 > bot_scrn And yy2 * -1 > bot_scrn Then Return False

			xx1 = (xx1 - view_xx) / zoom_rrate
			xx2 = (xx2 - view_xx) / zoom_rrate
			yy1 = (yy1 - view_yy) / zoom_rrate
			yy2 = (yy2 - view_yy) / zoom_rrate
			nx1 = xx1 + screen_width_halff
			ny1 = yy1 + screen_height_halff
			nw1 = xx2 + screen_width_halff
			nh1 = yy2 + screen_height_halff

			If boun_boxx_dspit = True Then
				' The box test uses the raw stored coordinates, not the pixel values, and needs
				' both ends strictly inside.
				If lipod_xy_stak(0, lipodixx(gp_mint)) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint)) < boun_box_x2 Then
					If lipod_xy_stak(1, lipodixx(gp_mint)) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint)) < boun_box_y2 Then
						If lipod_xy_stak(0, lipodixx(gp_mint) + 1) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint) + 1) < boun_box_x2 Then
							If lipod_xy_stak(1, lipodixx(gp_mint) + 1) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint) + 1) < boun_box_y2 Then
								If boun_boxx_markit = True Then lipstat(gp_mint) = True
								q_gra.DrawLine(Pens.Magenta, nx1, ny1, nw1, nh1)
								ents_drawn_counta += 1
								Return True
							End If
						End If
					End If
				End If
			End If
			ents_drawn_counta += 1
			q_gra.DrawLine(dspar_pen, nx1, ny1, nw1, nh1)
			Return True


		End If


		'-----------------------------------------------------------------COMMAND = 33 Filled Polygon standard pen program
		If lipkode(gp_mint) = 33 Then

			' Three consecutive rows hold the triangle's corners; zz1 and zz2 are reused here as
			' the third corner's x and y.
			xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
			yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
			xx2 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
			yy2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
			zz1 = lipod_xy_stak(0, lipodixx(gp_mint) + 2)
			zz2 = lipod_xy_stak(1, lipodixx(gp_mint) + 2)

			If xx1 < left_scrn And xx2 < left_scrn And zz1 < left_scrn Then Return False
			If xx1 > rght_scrn And xx2 > rght_scrn And zz1 > rght_scrn Then Return False
			If yy1 * -1 < top_scrn And yy2 * -1 < top_scrn And zz2 * -1 < top_scrn Then Return False
			If yy1 * -1 > bot_scrn And yy2 * -1 > bot_scrn And zz2 * -1 > bot_scrn Then Return False


			ReDim gp_com(2)
			gp_com(0).X = (xx1 - view_xx) / zoom_rrate + screen_width_halff
			gp_com(0).Y = (yy1 - view_yy) / zoom_rrate + screen_height_halff

			gp_com(1).X = (xx2 - view_xx) / zoom_rrate + screen_width_halff
			gp_com(1).Y = (yy2 - view_yy) / zoom_rrate + screen_height_halff

			gp_com(2).X = (zz1 - view_xx) / zoom_rrate + screen_width_halff
			gp_com(2).Y = (zz2 - view_yy) / zoom_rrate + screen_height_halff

			If boun_boxx_dspit = True Then
				If xx1 > boun_box_x1 And xx1 < boun_box_x2 Then
					If yy1 > boun_box_y1 And yy1 < boun_box_y2 Then
						If xx2 > boun_box_x1 And xx2 < boun_box_x2 Then
							If yy2 > boun_box_y1 And yy2 < boun_box_y2 Then
								If zz1 > boun_box_x1 And zz1 < boun_box_x2 Then
									If zz2 > boun_box_y1 And zz2 < boun_box_y2 Then
										If boun_boxx_markit = True Then lipstat(gp_mint) = True
										q_gra.FillPolygon(Brushes.Magenta, gp_com)
										ents_drawn_counta += 1
										Return True
									End If
								End If
							End If
						End If
					End If
				End If
			End If

			' The fill takes the pen colour chosen at the top, so it follows the same black, gray
			' or layer-colour rule as the outlines.
			gp_brush.Color = dspar_pen.Color


			q_gra.FillPolygon(gp_brush, gp_com)
			ents_drawn_counta += 1
			Return True

		End If
		'-----------------------------------------------------------------COMMAND = 5 Dot standard pen program

		If lipkode(gp_mint) = 5 Then
			xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
			yy1 = lipod_xy_stak(1, lipodixx(gp_mint))


			If xx1 < left_scrn Then Return False
			If xx1 > rght_scrn Then Return False
			If yy1 * -1 < top_scrn Then Return False
			If yy1 * -1 > bot_scrn Then Return False

			xx1 = (xx1 - view_xx) / zoom_rrate
			yy1 = (yy1 - view_yy) / zoom_rrate
			nx1 = xx1 + screen_width_halff
			ny1 = yy1 + screen_height_halff
			' The marker half-size scales with map_units_factor and shrinks as zoom_rrate grows,
			' but never drops below 1 pixel, so the marker stays visible when zoomed far out.
			nw1 = 0.1 * map_units_factor / zoom_rrate
			If nw1 < 1.0F Then nw1 = 1.0F ' 31/07/2013

			If boun_boxx_dspit = True Then
				If lipod_xy_stak(0, lipodixx(gp_mint)) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint)) < boun_box_x2 Then
					If lipod_xy_stak(1, lipodixx(gp_mint)) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint)) < boun_box_y2 Then
						If boun_boxx_markit = True Then lipstat(gp_mint) = True
						' A highlighted dot is shown as an upright plus. The normal dot below is a
						' diagonal cross inside a circle.
						q_gra.DrawLine(Pens.Magenta, nx1 - nw1, ny1, nx1 + nw1, ny1)
						q_gra.DrawLine(Pens.Magenta, nx1, ny1 - nw1, nx1, ny1 + nw1)
						ents_drawn_counta += 1
						Return True
					End If
				End If
			End If
			q_gra.DrawLine(dspar_pen, nx1 - nw1, ny1 - nw1, nx1 + nw1, ny1 + nw1)
			q_gra.DrawLine(dspar_pen, nx1 - nw1, ny1 + nw1, nx1 + nw1, ny1 - nw1)
			q_gra.DrawEllipse(dspar_pen, nx1 - nw1, ny1 - nw1, nw1 * 2, nw1 * 2)
			ents_drawn_counta += 1
			Return True


		End If
		'-----------------------------------------------------------------COMMAND = 30 TEMP MARKER BLUE CROSS  standard pen program

		If lipkode(gp_mint) = 30 Then
			xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
			yy1 = lipod_xy_stak(1, lipodixx(gp_mint))


			If xx1 < left_scrn Then Return False
			If xx1 > rght_scrn Then Return False
			If yy1 * -1 < top_scrn Then Return False
			If yy1 * -1 > bot_scrn Then Return False

			xx1 = (xx1 - view_xx) / zoom_rrate
			yy1 = (yy1 - view_yy) / zoom_rrate
			nx1 = xx1 + screen_width_halff
			ny1 = yy1 + screen_height_halff
			' Same layout as the dot, with a larger half-size factor of 0.25 and a plain upright
			' plus in both colours.
			nw1 = 0.25 * map_units_factor / zoom_rrate
			If nw1 < 1.0F Then nw1 = 1.0F ' 31/07/2013

			If boun_boxx_dspit = True Then
				If lipod_xy_stak(0, lipodixx(gp_mint)) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint)) < boun_box_x2 Then
					If lipod_xy_stak(1, lipodixx(gp_mint)) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint)) < boun_box_y2 Then
						If boun_boxx_markit = True Then lipstat(gp_mint) = True
						q_gra.DrawLine(Pens.Magenta, nx1 - nw1, ny1, nx1 + nw1, ny1)
						q_gra.DrawLine(Pens.Magenta, nx1, ny1 - nw1, nx1, ny1 + nw1)
						ents_drawn_counta += 1
						Return True
					End If
				End If
			End If
			q_gra.DrawLine(dspar_pen, nx1 - nw1, ny1, nx1 + nw1, ny1)
			q_gra.DrawLine(dspar_pen, nx1, ny1 - nw1, nx1, ny1 + nw1)

			ents_drawn_counta += 1
			Return True

		End If
		'-----------------------------------------------------------------COMMAND = 77 ARC by angles
		If lipkode(gp_mint) = 77 Then


			' Row lipodixx holds the radius in x, row +1 holds the start angle (x) and end angle
			' (y), and row +2 holds the centre. Adding 90 shifts the angles for the offset
			' helpers, and the wrap runs once, only above 360.
			sx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1) + 90
			sx2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1) + 90

			If sx1 > 360 Then sx1 -= 360
			If sx2 > 360 Then sx2 -= 360

			px1 = get_ofst_x_dub(sx1, lipod_xy_stak(0, lipodixx(gp_mint)))
			py1 = get_ofst_y_dub(sx1, lipod_xy_stak(0, lipodixx(gp_mint)))
			px1 = px1 + lipod_xy_stak(0, lipodixx(gp_mint) + 2)
			py1 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) + py1
			px2 = get_ofst_x_dub(sx2, lipod_xy_stak(0, lipodixx(gp_mint)))
			py2 = get_ofst_y_dub(sx2, lipod_xy_stak(0, lipodixx(gp_mint)))
			px2 = px2 + lipod_xy_stak(0, lipodixx(gp_mint) + 2)
			py2 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) + py2


			' The arc is culled using only its two end points, tested against each edge in turn.
			If px1 < left_scrn And px2 < left_scrn Then Return False
			If px1 > rght_scrn And px2 > rght_scrn Then Return False
			If py1 * -1 < top_scrn And py2 * -1 < top_scrn Then Return False
			If py1 * -1 > bot_scrn And py2 * -1 > bot_scrn Then Return False

			' The sweep comes from the angle difference: start 30 and end 100 give 330 - 260 = 70
			' with a start of 260. Start 300 and end 20 give 60 - 340 = -280, and adding 360 makes
			' a sweep of 80.
			sx1 = 360 - lipod_xy_stak(0, lipodixx(gp_mint) + 1)
			sx2 = 360 - lipod_xy_stak(1, lipodixx(gp_mint) + 1)

			sx1 = sx1 - sx2
			If sx1 < 0 Then sx1 += 360

			' A sweep under one degree is drawn as the straight chord between the end points.
			If sx1 < 1.0F Then

				xx1 = (px1 - view_xx) / zoom_rrate
				xx2 = (px2 - view_xx) / zoom_rrate
				yy1 = (py1 - view_yy) / zoom_rrate
				yy2 = (py2 - view_yy) / zoom_rrate
				nx1 = xx1 + screen_width_halff
				ny1 = yy1 + screen_height_halff
				nw1 = xx2 + screen_width_halff
				nh1 = yy2 + screen_height_halff

				If boun_boxx_dspit = True Then
					If px1 > boun_box_x1 And px1 < boun_box_x2 Then
						If py1 > boun_box_y1 And py1 < boun_box_y2 Then
							If px2 > boun_box_x1 And px2 < boun_box_x2 Then
								If py2 > boun_box_y1 And py2 < boun_box_y2 Then
									If boun_boxx_markit = True Then lipstat(gp_mint) = True
									q_gra.DrawLine(Pens.Magenta, nx1, ny1, nw1, nh1)
									ents_drawn_counta += 1
									Return True
								End If
							End If
						End If
					End If
				End If
				q_gra.DrawLine(dspar_pen, nx1, ny1, nw1, nh1)
				ents_drawn_counta += 1
				Return True
			End If

			xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
			' The centre minus the radius gives the top-left corner of the arc's bounding square,
			' and twice the radius over zoom gives its side in pixels.
			xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 2) - xx2
			yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) - xx2

			xx1 = (xx1 - view_xx) / zoom_rrate
			yy1 = (yy1 - view_yy) / zoom_rrate
			xx1 += screen_width_halff
			yy1 += screen_height_halff
			xx2 *= 2
			xx2 /= zoom_rrate
			nw1 = xx2
			nx1 = xx1
			ny1 = yy1

			If boun_boxx_dspit = True Then
				If px1 > boun_box_x1 And px1 < boun_box_x2 Then
					If py1 > boun_box_y1 And py1 < boun_box_y2 Then
						If px2 > boun_box_x1 And px2 < boun_box_x2 Then
							If py2 > boun_box_y1 And py2 < boun_box_y2 Then

								If boun_boxx_markit = True Then lipstat(gp_mint) = True
								' lipstat is already set before this size check, so a tiny arc
								' inside the box is marked even though the call returns False.
								If nw1 < 4.0F Then Return False
								q_gra.DrawArc(Pens.Magenta, nx1, ny1, nw1, nw1, sx2, sx1)
								ents_drawn_counta += 1
								Return True
							End If
						End If
					End If
				End If
			End If

			' Arcs under 4 pixels across are skipped.
			If nw1 < 4.0F Then Return False
			q_gra.DrawArc(dspar_pen, nx1, ny1, nw1, nw1, sx2, sx1)
			ents_drawn_counta += 1
			Return True

		End If
		'-----------------------------------------------------------------COMMAND = 15 BROAD ARC ROUND END standard pen program

		If lipkode(gp_mint) = 15 Then
			' Row lipodixx holds two radii (xx2 in x, yy2 in y) and row +1 holds the centre.
			' Culling treats xx2 as the extent around the centre.
			xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
			yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
			xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
			yy2 = lipod_xy_stak(1, lipodixx(gp_mint))

			If xx1 + xx2 < left_scrn Then Return False
			If xx1 - xx2 > rght_scrn Then Return False
			If yy1 * -1 + xx2 < top_scrn Then Return False
			If yy1 * -1 - xx2 > bot_scrn Then Return False
			' The ring is one thick circle: zz1 = xx2 - yy2 is the band width and zz2 is the
			' middle radius. For example, radii 10 and 6 give band 4 and middle radius 8, so a
			' 4-wide stroke at radius 8 covers 6 to 10.
			zz1 = xx2 - yy2
			zz2 = yy2 + (zz1 / 2)
			xx1 = xx1 - zz2
			yy1 = yy1 - zz2
			xx1 = (xx1 - view_xx) / zoom_rrate
			yy1 = (yy1 - view_yy) / zoom_rrate
			nx1 = xx1 + screen_width_halff
			ny1 = yy1 + screen_height_halff

			xx2 = zz2 * 2
			nw1 = xx2 / zoom_rrate
			If nw1 < 2.0F Then nw1 = 2.0F


			If boun_boxx_dspit = True Then
				If lipod_xy_stak(0, lipodixx(gp_mint) + 1) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint) + 1) < boun_box_x2 Then
					If lipod_xy_stak(1, lipodixx(gp_mint) + 1) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint) + 1) < boun_box_y2 Then
						If boun_boxx_markit = True Then lipstat(gp_mint) = True
						' The highlight uses the separate gp_pen, so the magenta width does not
						' touch dspar_pen.
						gp_pen.Color = Color.Magenta
						gp_pen.Width = zz1 / zoom_rrate
						q_gra.DrawEllipse(gp_pen, nx1, ny1, nw1, nw1)
						ents_drawn_counta += 1
						Return True
					End If
				End If
			End If
			' This width stays on dspar_pen until the next call resets it at the top.
			dspar_pen.Width = zz1 / zoom_rrate
			q_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
			ents_drawn_counta += 1
			Return True

		End If


		'-----------------------------------------------------------------COMMAND = 10 CIRCLE  standard pen program

		If lipkode(gp_mint) = 10 Then
			' Row lipodixx holds the radius in x and row +1 holds the centre. Culling compares the
			' centre plus or minus the radius with each edge.
			xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
			yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
			xx2 = lipod_xy_stak(0, lipodixx(gp_mint))

			If xx1 + xx2 < left_scrn Then Return False
			If xx1 - xx2 > rght_scrn Then Return False
			If yy1 * -1 + xx2 < top_scrn Then Return False
			If yy1 * -1 - xx2 > bot_scrn Then Return False

			xx1 = xx1 - xx2
			yy1 = yy1 - xx2
			xx1 = (xx1 - view_xx) / zoom_rrate
			yy1 = (yy1 - view_yy) / zoom_rrate
			nx1 = xx1 + screen_width_halff
			ny1 = yy1 + screen_height_halff
			xx2 = xx2 * 2
			nw1 = xx2 / zoom_rrate
			' A circle is never drawn smaller than 2 pixels across.
			If nw1 < 2.0F Then nw1 = 2.0F

			If boun_boxx_dspit = True Then
				' Only the centre is tested against the box, not the whole circle.
				If lipod_xy_stak(0, lipodixx(gp_mint) + 1) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint) + 1) < boun_box_x2 Then
					If lipod_xy_stak(1, lipodixx(gp_mint) + 1) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint) + 1) < boun_box_y2 Then
						If boun_boxx_markit = True Then lipstat(gp_mint) = True
						q_gra.DrawEllipse(Pens.Magenta, nx1, ny1, nw1, nw1)
						ents_drawn_counta += 1
						Return True
					End If
				End If
			End If
			q_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
			ents_drawn_counta += 1
			Return True

		End If

		'-----------------------------------------------------------------COMMAND = 63 TEXT + TYPE     -- TYPETEXT+ANGLE+X+Y
		If lipkode(gp_mint) = 63 Then

			' Row lipodixx holds the height (x) and angle (y), row +1 holds an index into
			' lipod_texti, and row +2 holds the insertion point. Only that point is culled.
			If lipod_xy_stak(0, lipodixx(gp_mint) + 2) < left_scrn Then Return False
			If lipod_xy_stak(0, lipodixx(gp_mint) + 2) > rght_scrn Then Return False
			If lipod_xy_stak(1, lipodixx(gp_mint) + 2) * -1 < top_scrn Then Return False
			If lipod_xy_stak(1, lipodixx(gp_mint) + 2) * -1 > bot_scrn Then Return False

			tp = Trim$(lipod_texti(lipod_xy_stak(0, lipodixx(gp_mint) + 1)))
			sx1 = lipod_xy_stak(0, lipodixx(gp_mint)) / zoom_rrate
			' Text whose pixel height falls outside 5 to 1000 is not drawn. It still counts, marks
			' and returns True when its insertion point is inside the box.
			If sx1 < 5 Or sx1 > 1000 Then
				If boun_boxx_dspit = True Then
					If lipod_xy_stak(0, lipodixx(gp_mint) + 2) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint) + 2) < boun_box_x2 Then
						If lipod_xy_stak(1, lipodixx(gp_mint) + 2) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint) + 2) < boun_box_y2 Then
							If boun_boxx_markit = True Then lipstat(gp_mint) = True
							ents_drawn_counta += 1
							Return True
						End If
					End If
				End If

				Return False
			End If

			' The font is rebuilt on every call at the current pixel height, and the previous one
			' is disposed first.
			If pb_txta IsNot Nothing Then pb_txta.Dispose()
			pb_txta = New Font("Microsoft Sans Serif", sx1, GraphicsUnit.Pixel)
			xx1 = (lipod_xy_stak(0, lipodixx(gp_mint) + 2) - view_xx) / zoom_rrate
			yy1 = (lipod_xy_stak(1, lipodixx(gp_mint) + 2) - view_yy) / zoom_rrate
			xx1 += screen_width_halff
			yy1 += screen_height_halff
			nx1 = xx1
			ny1 = yy1

			sx2 = lipod_xy_stak(1, lipodixx(gp_mint))
			' RotateTransform turns the drawing about the graphics origin, so the insertion point
			' is turned back by the same angle first. It is converted to a bearing and distance
			' from the origin with y flipped, the bearing is shifted and wrapped into 0 to 360,
			' and the point is rebuilt.
			If sx2 <> 0 Then
				sx2 = 360 - sx2
				sy1 = get_bearingd(0, 0, nx1, ny1 * -1.0F)
				zz2 = get_distance_Doublee(0, 0, nx1, ny1 * -1.0F)
				sy1 = sy1 + (sx2 * -1.0F)
				If sy1 > 360 Then sy1 = sy1 - 360
				If sy1 < 0 Then sy1 += 360
				nx1 = get_ofst_x_dub(sy1, zz2)
				ny1 = get_ofst_y_dub(sy1, zz2) * -1
				q_gra.RotateTransform(sx2)
			End If

			If boun_boxx_dspit = True Then
				If lipod_xy_stak(0, lipodixx(gp_mint) + 2) > boun_box_x1 And lipod_xy_stak(0, lipodixx(gp_mint) + 2) < boun_box_x2 Then
					If lipod_xy_stak(1, lipodixx(gp_mint) + 2) > boun_box_y1 And lipod_xy_stak(1, lipodixx(gp_mint) + 2) < boun_box_y2 Then
						If boun_boxx_markit = True Then lipstat(gp_mint) = True
						' Drawing at ny1 - sx1 raises the text box by its height so the text sits
						' above the insertion point. The rotation is undone before returning, or
						' every later entity would be drawn rotated.
						q_gra.DrawString(tp, pb_txta, Brushes.Magenta, nx1, ny1 - sx1)
						ents_drawn_counta += 1
						If sx2 <> 0 Then q_gra.RotateTransform(sx2 * -1.0F)
						Return True
					End If
				End If
			End If
			gp_brush.Color = dspar_pen.Color


			q_gra.DrawString(tp, pb_txta, gp_brush, nx1, ny1 - sx1)
			If sx2 <> 0 Then q_gra.RotateTransform(sx2 * -1.0F)
			ents_drawn_counta += 1
			Return True

		End If

		' Any shape code not handled above draws nothing.
		Return False
		'-------------------------------------------------------------------
errols:

		' Any runtime error in the method, such as an index outside the arrays, ends here and
		' reports nothing drawn.
		Return False

	End Function
End Class

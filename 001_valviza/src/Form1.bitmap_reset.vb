' Clears the bitmap bookkeeping kept in main_modw, resetting counters and the flag and shrinking
' each per-bitmap array to a single default element.
Option Explicit On
Imports System
Imports Microsoft.VisualBasic
Imports System.Drawing.Drawing2D


Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub reset_bitmap()


        main_modw.map_bitmapp_total = 0
        ' At -1 the current index is below the lowest array index 0, so it matches no entry.
        main_modw.map_bitmapp_currentt = -1
        main_modw.bitmap_map_statt = False
        ' ReDim without Preserve drops the old contents, leaving one element at index 0 with its
        ' type's default value.
        ReDim main_modw.load_map_bitmap_path(0)
        ReDim main_modw.load_map_bitmap_x(0)
        ReDim main_modw.load_map_bitmap_y(0)
        ReDim main_modw.load_map_bitmap_w(0)
        ReDim main_modw.load_map_bitmap_h(0)

        ReDim main_modw.load_map_bitmap_rot_x(0)
        ReDim main_modw.load_map_bitmap_rot_y(0)
        ReDim main_modw.load_map_bitmap_scale_x(0)
        ReDim main_modw.load_map_bitmap_scale_y(0)

        ReDim main_modw.load_map_bitmap_rotatar(0)
        ReDim main_modw.load_map_bitmap_gammy(0)

        ' After the reset, both array sets have one element each, so they have equal lengths.
        ReDim main_modw.map_bitmap_stat(0)
        ReDim main_modw.map_bitmap_path(0)
        ReDim main_modw.map_bitmap_scale_x(0)
        ReDim main_modw.map_bitmap_scale_y(0)
        ReDim main_modw.map_bitmap_x(0)
        ReDim main_modw.map_bitmap_y(0)
        ReDim main_modw.map_bitmap_ww(0)
        ReDim main_modw.map_bitmap_h(0)
        ReDim main_modw.map_bitmap_rotatar(0)
        ReDim main_modw.map_bitmap_gammy(0)
        ReDim main_modw.map_bitmap_bp_x(0)
        ReDim main_modw.map_bitmap_bp_y(0)

    End Sub

End Class

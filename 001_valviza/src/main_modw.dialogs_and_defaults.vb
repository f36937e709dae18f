' Holds dialog helpers and layer defaults shared across the program. The two dialog helpers load a
' single shared form instance, show it modally and read the result back from that form's fields.
' The default routines reset the layer name, screen and CAD colours, ACI and line width for each
' export layer. The screen-refresh routine does nothing while ignore_dsp_map_edit_list is True.
' The tree-list routine splits a data line's list field into unpack_listval, scans it and, when
' deleting, writes the repacked line back.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Reflection
Imports System.CodeDom.Compiler
Imports System.Windows.Forms

Partial Module main_modw

    ''' <summary>
    ''' Returns "" when the dialog gives back no text. Otherwise it returns the first returned text
    ''' read through Val, so non-numeric text becomes "0". A negative precision skips rounding. For
    ''' example, "3.14159" with precision 2 gives "3.14".
    ''' </summary>
    Function do_remote_valar(ByVal cts As String, ByVal start_quik As Single, ByVal inc_quik As Single, ByVal vali As String, ByVal precision As Short) As String
        AXIOMM.numbox.Text = vali
        AXIOMM.Text = cts
        AXIOMM.start_vali = start_quik
        AXIOMM.start_valinc = inc_quik
        ' AXIOMM is shared and keeps values from earlier calls, so these fields are reset on every
        ' call before the dialog is shown.
        AXIOMM.idf_index = -1
        AXIOMM.use_mn_cb.Checked = False
        AXIOMM.mnum_lb.Items.Clear()
        AXIOMM.allow_text_with_number_on_exit = False
        AXIOMM.ShowDialog()
        If AXIOMM.ret_text_count = 0 Then Return ""
        If precision < 0 Then Return Trim(CStr(Val(AXIOMM.ret_texti(0))))
        Return Trim(CStr(Math.Round(Val(AXIOMM.ret_texti(0)), precision)))
    End Function

    ''' <summary>
    ''' Shows the text dialog and returns its text, or "&lt;#&lt;cancel&gt;#&gt;" when it is cancelled.
    ''' allow_cr offers field col's drop-down items in the dialog.
    ''' </summary>
    Friend Function edit_a_stringy(ByVal allow_cr As Boolean, ByVal col As Integer, ByVal text As String, ByVal title As String, ByVal schar As Short, ByVal allow_empty As Boolean, ByVal multiline As Boolean) As String
        With AXIOMEDITEXT
            .atb_tb.Text = text
            ' This is set before the multiline test, so a single-line call replaces a -3 left by
            ' an earlier multiline call.
            .New_kodee = -4
            If multiline Then .New_kodee = -3
            .Spec_chaz = schar
            .Allow_nothingg = allow_empty
            .Allow_multiLine = multiline
            .Allow_dropdownn = allow_cr
            .Idf_index = col
            .Text = title
            .ShowDialog()
            ' Callers must test for this marker rather than for "", since an empty result is valid
            ' when allow_empty is True.
            If .axiom_return_status < 0 Then Return "<#<cancel>#>"
            Return .atb_tb.Text
        End With
    End Function

    Friend Const C_geometry_layerr As String = "Brarevia_Sketch_lines"


    Friend C_geometry_cad_colr As Integer
    Friend C_photo_export_cad_colr As Integer
    Friend C_Annon_export_cad_colr As Integer

    Friend stop_ffs As Boolean
    ''' <summary>
    ''' This is the single instance reused by do_remote_valar, so anything it does not reset carries
    ''' over between calls.
    ''' </summary>
    Friend AXIOMM As New axon

    ''' <summary>
    ''' Because this starts True, disp_screens returns at once until the flag is cleared.
    ''' </summary>
    Friend ignore_dsp_map_edit_list As Boolean = True


    Friend win_1_stat As Short
    Friend win_2_stat As Short
    Friend win_3_stat As Short


    ''' <summary>
    ''' Returns True when any of the three window statuses equals 2.
    ''' </summary>
    Function is_map_scrn_in_view() As Boolean
        If win_1_stat = 2 Then Return True
        If win_2_stat = 2 Then Return True
        If win_3_stat = 2 Then Return True
        Return False
    End Function


    Friend geometry_layerr As String
    Friend geometry_aci As String
    Friend geometry_width As String
    Friend geometry_lww As String

    ''' <summary>
    ''' Screen colours are stored as ARGB integers from Color, while the CAD colour and ACI are kept
    ''' separately.
    ''' </summary>
    Sub set_geo_defaults()
        geometry_layerr = C_geometry_layerr
        geometry_scr_colr = Color.DarkMagenta.ToArgb
        geometry_cad_colr = C_geometry_cad_colr
        geometry_aci = "7"
        geometry_width = "0"
        geometry_lww = "default"
    End Sub


    Friend Mrpa_layer As String
    Friend Mrpa_aci As String
    Friend Mrpa_width As String


    Sub set_mrpa_defaultss()
        Mrpa_layer = "Brarevia_RPA_Limit_lines"
        Mrpa_coll = Color.DarkCyan.ToArgb
        Mrpa_aci = "7"
        Mrpa_width = "0"
    End Sub

    ''' <summary>
    ''' Only the first unpack_listval_countt entries of unpack_listval are meaningful; the array is
    ''' filled by unpack_list_stringss.
    ''' </summary>
    Friend unpack_listval_countt As Integer
    Friend unpack_listval(0) As String


    Friend Annon_export_layer_namee As String
    Friend Annon_export_aci As String
    Friend Annon_export_lw As String


    Friend photo_layer_name As String
    Friend photo_export_acii As String
    Friend photo_export_lw As String
    Sub set_default_photo_layer_namee()
        photo_layer_name = C_photo_layer_name
        photo_export_scr_colr = Color.Blue.ToArgb
        photo_export_cad_colr = C_photo_export_cad_colr
        photo_export_acii = "7"
        photo_export_lw = "default"
    End Sub


    Sub set_default_annon_layer_name()
        Annon_export_layer_namee = C_Annon_export_layer_namee
        Annon_export_scr_colrr = Color.MediumBlue.ToArgb
        Annon_export_cad_colr = C_Annon_export_cad_colr
        Annon_export_aci = "7"
        Annon_export_lw = "default"
    End Sub

    ''' <summary>
    ''' The requests run in the order list, edit, map, and the map is redrawn only while a map
    ''' window is in view.
    ''' </summary>
    Sub disp_screens(ByVal force_list As Boolean, ByVal force_edit As Boolean, ByVal force_map As Boolean)
        If ignore_dsp_map_edit_list Then Exit Sub
        If force_list Then My.Forms.Form1.dsp_list_screenn()

        If force_edit Then dsp_edit_screen()

        If force_map Then
            If is_map_scrn_in_view() Then
                My.Forms.Form1.disp_map_screen()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the draw stack and the polyline circle snaps stale, so the next map draw rebuilds them.
    ''' </summary>
    Friend Sub set_to_reload_drawstak_display()
        drawstak_reboot_flagg = False
        polycircle_snap_reboot_flagg = True
    End Sub


    ''' <summary>
    ''' Each item in the list is compared numerically with kode. When comand is negative, every
    ''' matching item is blanked rather than just the first. For example, the list "12|7|12" with
    ''' kode 12 blanks items 0 and 2. When comand is not negative, the function only reports whether
    ''' kode was found.
    ''' </summary>
    Function delete_ima_in_tree_list(ByVal comand As Short, ByVal kode As Integer, ByVal treek As Integer) As Boolean
        Dim kk As Integer
        Dim found As Boolean
        found = False
        unpack_data_linea(data(treek))
        unpack_list_stringss(unpack_svr_ima_NOT_FIELDS, "|")
        If unpack_listval_countt = 0 Then
            Return found
        End If
        For kk = 0 To unpack_listval_countt - 1
            If Val(unpack_listval(kk)) = kode Then
                found = True
                If comand < 0 Then unpack_listval(kk) = ""
            End If
        Next kk
        ' The line is rewritten only after a delete that found a match, so a lookup or a miss
        ' leaves data(treek) unchanged.
        If comand < 0 And found Then
            unpack_svr_ima_NOT_FIELDS = repack_list_strings("|", "")
            data(treek) = repack_data_line()
        End If

        Return found
    End Function

    ''' <summary>
    ''' This only raises stop_ffs; nothing in this module clears it again.
    ''' </summary>
    Sub stop_da_mapp()
        stop_ffs = True
    End Sub

End Module

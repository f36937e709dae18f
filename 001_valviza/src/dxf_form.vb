Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dxf_form

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because every control field below stays Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if releasing the components throws.
        Try
            ' Components are released only when disposing is True; on a finalizer pass, other
            ' managed objects may already be gone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, reassigning any of these fields moves its Handles event wiring
    ''' to the new control.
    ''' </summary>
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents spb As System.Windows.Forms.PictureBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents top_pana As System.Windows.Forms.Panel
    Friend WithEvents sht_pana As System.Windows.Forms.Panel
    Friend WithEvents dxf_tc As System.Windows.Forms.TabControl
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents abox_tb As System.Windows.Forms.TextBox
    Friend WithEvents laya_cb As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents editlay_pana As System.Windows.Forms.Panel
    Friend WithEvents erase_is_but As System.Windows.Forms.Button
    Friend WithEvents layaci_lab As System.Windows.Forms.Label
    Friend WithEvents laycol_lab As System.Windows.Forms.Label
    Friend WithEvents laynam_lab As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents erase_os_but As System.Windows.Forms.Button
    Friend WithEvents zoom_pana As System.Windows.Forms.Panel
    Friend WithEvents szc_cb As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents db_but As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents messlab As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents coord_lab As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents dxf_map_menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UnloadMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadShapeFileshpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxm_msf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents alert_lab As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents OpenDXFMapFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dxf_map_layer_menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveLayerEntitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ConvertPolylinesIntoCirclesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportMapAsDXFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents dspa_sel_rb As System.Windows.Forms.RadioButton
    Friend WithEvents dspa_all_rb As System.Windows.Forms.RadioButton


    Private dxf_mod_moda As Short = -1

    ''' <summary>
    ''' This is Friend, so other code in the same assembly can read or set it. It starts at -1.
    ''' </summary>
    Friend imput_gp_return As Short = -1

    Dim conversion_overflow As Integer = 0

    ' COORDINATE TRANSFORM
    Friend easting As Double   ' X coordinates in meters
    Friend northing As Double  ' Y coordinates in meters
    Friend zoner As String    ' UTM Zone
    Dim easting2 As Double   ' X coordinates in meters
    Dim northing2 As Double  ' Y coordinates in meters

    ' GRAPHICS RELATED
    Dim q_gra As Graphics
    Dim q_bitt As Bitmap

    ' PROGRESS BAR STUFF
    Dim abort_dxf_conv As Boolean = False

    ' BLOCK INSERT HANDLING STUFF.
    Dim blocki_active As Boolean = False
    Dim block_idd As Short

    Dim block_id_xx_dps As Double = 0.0
    Dim block_id_y_dps As Double = 0.0
    Dim block_id_z_dps As Double = 0.0

    ' OS MAPPING ENTITY SEARCH 
    Dim doing_codes(1, 20) As String
    Dim doing_codes_count As Integer
    Dim doing_count As Integer


    ' ALWAYS DEFAULT TO THIS WHEN LOADING A NEW FILE
    ' MODIFICATION TO THIS IS TO CONSERVE THAT TARGET WHEN
    ' CONVERTING HATCH BOUNDARY TO OUTLINE.
    Dim cur_target As Short       ' 0 => none, 1 => point, 2 => lwpline, 3 => pline
    Dim cur_layerr As Short
    Dim cur_colour As Short
    Dim cur_linetype As String
    Dim cur_linetype_codEe As Short   ' O MAPPING line type code
    Dim cur_linetypescalee As Single

    ' IGNIRE MAP AREA WHE DUMPING LINES.. IN THEORY THIS SHUD FIX DBL LINE 
    ' 2007.02.20
    Dim ig_mapar As Boolean = True

    ' BOUNDARY BOX CROP DEFINITION ETC.
    Dim boun_box As Boolean = False
    Dim boun_boxx_dspit As Boolean = False
    Dim boun_boxx_markit As Boolean = False
    Dim boun_box_x1 As Double
    Dim boun_box_x2 As Double
    Dim boun_box_y1 As Double
    Dim boun_box_y2 As Double

    ' SMALL LINE AND ARC TRIM OFF
    ' IGNORE EXTRUDES 
    Dim removed_small_arcs As Integer
    Dim removed_small_circles As Integer
    Dim removed_small_length_lines As Integer
    Dim removed_small_length_plines As Integer
    Dim removed_small_length_psegs As Integer
    Dim removed_zero_length_lines As Integer
    Dim ellipse_extrusion_reject_count As Integer
    Dim ellipse_extrusion_convert_count As Integer
    Dim solid_extrusion_reject_count As Integer
    Dim solid_extrusion_convert_count As Integer
    Dim arc_extrusion_reject_count As Integer
    Dim arc_extrusion_convert_count As Integer
    Dim arc_explode_scale_mismatch_count As Integer

    ' LWPOLY GATHER FOR HATCH BOUNDARY
    Dim poly_dump_closedd As Boolean = False
    Dim poly_dump_type As Short
    Dim poly_dump_count As Integer = 0
    ''' <summary>
    ''' (0) is an upper bound, so each of these arrays starts with one element, at index 0, not with
    ''' none.
    ''' </summary>
    Dim poly_dump_x(0) As Double
    Dim poly_dump_y(0) As Double
    Dim poly_dump_bulge(0) As Double
    Dim poly_dump_stat(0) As Boolean
    Dim poly_dump_width(0) As Double

    ' batch os mapping import related
    Dim line_op_count As Integer

    ' 2008 09 04.. shape output - for OS converted stuff only.
    Dim shp_output_entity_countt As Integer

    Dim doing_shp_reduce As Boolean
    Dim doing_shp_reduce_countt As Integer
    Dim doing_shp_reduce_count_reset As Integer

    Dim extract_it As Boolean = False
    Dim extract_x1 As Double
    Dim extract_x2 As Double
    Dim extract_y1 As Double
    Dim extract_y2 As Double

    Dim ignore_dspar_rb As Boolean = False


    ' 2009 10 20.. so no sdve before terminating prog
    Dim mapa_changes As Boolean = False

    Dim loaded_shp_path As String = ""

    ''' <summary>
    ''' BinaryReader reads little-endian, so the big-endian file code, file size, record number and
    ''' content length must be assembled from single bytes, highest byte first. For example, the
    ''' file code 9994 arrives as the bytes 00 00 27 0A.
    ''' </summary>
    Dim read_b1 As Byte
    Dim read_b2 As Byte
    Dim read_b3 As Byte
    Dim read_b4 As Byte
    '=====================================================================================================
    '
    ' DESCRIPTION OF DATA READING FROM .SHP 
    '
    ' The SHP file is an ESRI shape file containing the geometry of different 
    ' map entities. placed together with a .DBF file that links the geometry to 
    ' database fields. SHP geometry comprises parts ( or features ) made up of 
    ' a sequence of connect points for points ( obviously ), line strings and polygons
    '
    ' The primary record structure of the SHP file is as follows,
    '
    ' HEADER = 100 BYTES 
    '    32 BE           FILE CODE  ( 9994 ) 
    '    20 BE           5 x INTS ( unused ) 
    '    32 BE           FILE SIZE IN WORDS 
    '    32 LE           FILE VERSION         ( 1000 ) 
    '    32 LE           FILE SHAPE TYPE      ( 1 => POINT, 3 => PLINE, 5 => POLY ) 
    '    64 LE           FILE BB en y (       MIN xyzm MAX xyzm )  4 x 8 BYTE 
    '    64 LE           FILE BB z (          MIN xyzm MAX xyzm ) 
    '    64 LE           FILE BB m ( unused ) MIN xyzm MAX xyzm ) 
    '      
    ' RECORDS - VARIABLE LENGTH PER, LENGTH IN HEADER 
    '    32 BE           RECORD NUMBER ( escessive - ordered anway ) 
    '    32 BE           RECORD LENGTH ( in words ) 
    '    --------------- DATA 
    '
    '=====================================================================================================

    Dim shp_file_code As Integer
    ''' <summary>
    ''' The size is counted in 16-bit words, so the byte size is twice this value. A file holding
    ''' only the 100-byte header reports 50.
    ''' </summary>
    Dim shp_file_size As Integer
    Dim shp_file_version As Integer
    ''' <summary>
    ''' In a shapefile every non-null record has the same shape type as the file header.
    ''' </summary>
    Dim shp_file_type As Integer
    ''' <summary>
    ''' The header bounding box sits at byte offsets 36, 44, 52 and 60, in the order Xmin, Ymin,
    ''' Xmax, Ymax, which these declarations follow.
    ''' </summary>
    Dim shp_file_bb_xmin As Double
    Dim shp_file_bb_ymin As Double
    Dim shp_file_bb_xmax As Double
    Dim shp_file_bb_ymax As Double
    ''' <summary>
    ''' The Z range is at offsets 68 and 76, and the M range at 84 and 92, which closes the 100-byte
    ''' header.
    ''' </summary>
    Dim shp_file_bb_zmin As Double
    Dim shp_file_bb_zmax As Double
    Dim shp_file_bb_mmin As Double
    Dim shp_file_bb_mmax As Double

    ' PART / FEATURE HEADER STUFF

    Dim shp_rec_numb As Integer    ' 32 BE     1 based feature counter 
    ''' <summary>
    ''' This is also counted in 16-bit words, and it excludes the 8-byte record number and length. A
    ''' point record gives 10 words: 4 bytes of shape type plus two 8-byte doubles.
    ''' </summary>
    Dim shp_rec_clen As Integer    ' 32 BE     feature content length 
    ''' <summary>
    ''' A record shape type of 0 is a null shape, with no box, parts or points after it.
    ''' </summary>
    Dim shp_rec_shptyp As Integer  ' 32 LE     shp file type 
    ''' <summary>
    ''' The record box follows the 4-byte shape type, in the same Xmin, Ymin, Xmax, Ymax order as
    ''' the header box.
    ''' </summary>
    Dim shp_rec_bb_xmin As Double
    Dim shp_rec_bb_ymin As Double
    Dim shp_rec_bb_xmax As Double
    Dim shp_rec_bb_ymax As Double
    ''' <summary>
    ''' Each part entry is a 0-based index into the record's points, not a byte offset.
    ''' </summary>
    Dim shp_rec_numparts As Integer
    ''' <summary>
    ''' Each point takes 16 bytes: an X double, then a Y double.
    ''' </summary>
    Dim shp_rec_numpoints As Integer

    ' a, b, and c refer to puNts lines and polygons
    ' and the fact remains that individual vertices
    ' of the same feature have different data.

    '      3a. POINT
    ' Optional      A                                 8                      16  bytes
    ' 32 LE          Shape Type 1                   Integer
    ' 64 LE           X                               Double                  8  bytes
    ' 64 LE          Y                               Double                  8  bytes

    '      3b. ARC ( Pline )            
    ' Optional    A                                 8                          variable 
    ' 32 LE          Shape Type 3                   Integer                1  word
    ' 64 LE             Bounding Box                 Double                 4  words  
    ' 32 LE          numParts                         Integer               1  word 
    ' 32 LE          numPoints                     Integer                1  word  
    ' 32 LE          Parts                          Integer               numParts words   
    ' 64 LE             Points                       Double                numPoints * 8 words
    ' Point B array of X,Y doubles   

    '      3c. POLYGON ( Lwpline )  
    ' Optional        Non Pointer Attributes   variable 
    ' 32 LE          Shape Type 5                   Integer                1  word 
    ' 64 LE             Bounding Box                 Double                 4  words 
    ' 32 LE          numParts                         Integer               1  word 
    ' 32 LE          numPoints                     Integer                1  word 
    ' 32 LE          Parts                          Integer               numParts words 
    ' 64 LE             Points                       Double                numPoints * 8 words 

    Dim pt_arra_count As Integer = 0
    ''' <summary>
    ''' The first dimension has two rows (bounds 0 and 1), and the second starts with one column.
    ''' ReDim Preserve can only resize the last dimension, so only the column count can grow while
    ''' keeping the contents.
    ''' </summary>
    Dim pt_arra(1, 0) As Double
    Dim pti_arra_count As Integer = 0
    ''' <summary>
    ''' Each count is the next start minus this start, and the last count is the total minus its
    ''' start. With parts starting at 0 and 5 in an 8-vertex record, the counts are 5 and 3.
    ''' </summary>
    Dim pti_arra(0) As Integer                ' INDEX of pt_arra where parts start
    Dim pti_arra_counts(0) As Integer         ' number of vertices on each part
    Dim i32 As Integer
    Dim d64 As Double
    ''' <summary>
    ''' By default, closing a BinaryReader also closes the stream it wraps.
    ''' </summary>
    Dim br As BinaryReader


    Dim x1_text As String = ""
    Dim x1, x2, x3 As Double
    Dim y1, y2, y3 As Double
    Dim z1, z2 As Double
    Dim load_map_stata As Boolean

    Dim ig_konts As Boolean = True
    Dim ig_dlayarr As Boolean = True

    ''' <summary>
    ''' Three rows (0 to 2) by one column. As with pt_arra, only the last dimension can be grown
    ''' while preserving contents.
    ''' </summary>
    Dim lipoka(2, 0) As Short        ' stores layer - colour    


    ' dxf category strings

    Dim xti As String
    Dim bti As String
    Dim xti_flag As Boolean
    Dim x1_flag As Boolean
    Dim x2_flag As Boolean
    Dim x3_flag As Boolean
    Dim y1_flag As Boolean
    Dim y2_flag As Boolean
    Dim y3_flag As Boolean
    Dim z1_flag As Boolean
    Dim z2_flag As Boolean
    Dim x1_textflag As Boolean
    Dim az1, az2, az3 As Double
    Dim az1_flag, az2_flaga, az3_flag, az4_flag As Boolean
    Dim bt_flag As Boolean

End Class

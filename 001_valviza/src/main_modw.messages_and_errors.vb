' Builds the text of Yes/No prompts, simple message boxes and accumulated error reports from
' numeric or string codes, using state shared across the module. do_yesno_box and do_a_message
' pick a body and a title from a key or codes and show a MsgBox straight away. make_draw_error and
' make_field_error do not show anything. They either only increment their error counter or format
' one entry and append it to the_text_dump. A section heading is written only while the matching
' counter is still zero, so counters and the dump need resetting before a fresh report. Entries
' take their labels from fields_gridtitle, fields_controldata and the unpack_mapsett arrays,
' indexed by the caller's field or draw index.
Partial Module main_modw
    ''' <summary>
    ''' Scratch buffer for prompt and message text. do_yesno_box and do_a_message overwrite it on
    ''' every call, so its contents do not persist between calls.
    ''' </summary>
    Public tp As String
    ''' <summary>
    ''' Title buffer for do_a_message. It is reset on each call, and a ttyp value with no match
    ''' leaves the title empty.
    ''' </summary>
    Public tp2 As String
    ''' <summary>
    ''' Fallback index into fields_gridtitle that make_draw_error uses when it has no other
    ''' auxiliary text. A negative value skips the fallback.
    ''' </summary>
    Public get_true_or_field_value_return_index As Integer
    ''' <summary>
    ''' Line break placed between every sentence and entry built in this module.
    ''' </summary>
    Public nl As String = vbCrLf
    ''' <summary>
    ''' Accumulated error report. Both error routines append to it and never clear it.
    ''' </summary>
    Public the_text_dump As String
    ''' <summary>
    ''' Object descriptions indexed by draw_index. make_draw_error reads it for every funk except 5,
    ''' so draw_index must be within its bounds.
    ''' </summary>
    Public unpack_mapsett_k_descr(0) As String

    ''' <summary>
    ''' make_draw_error reads row 0 at column draw_index as the name shown for a "name not found"
    ''' error when no auxiliary text is given.
    ''' </summary>
    Public unpack_mapsett_k_diamak(7, 0) As String

    Public formula(6, 0) As String
    Public data(0) As String
    ''' <summary>
    ''' Counts field errors whether or not text is produced. While it is zero, the next dumped entry
    ''' is preceded by the FIELD ERRORS heading.
    ''' </summary>
    Public fields_data_errors_countt As Integer
    ''' <summary>
    ''' Counts drawing errors whether or not text is produced. While it is zero, the next dumped
    ''' entry is preceded by the MAP DRAWING ERRORS heading.
    ''' </summary>
    Public fields_draw_errorz_count As Integer
    ''' <summary>
    ''' Read only for field error kode 9, at the same field_index as fields_gridtitle, so it must be
    ''' at least as long.
    ''' </summary>
    Public fields_controldata() As String
    ''' <summary>
    ''' Field display names. Field error messages index it by field_index, and drawing errors index
    ''' it by the shared return index.
    ''' </summary>
    Public fields_gridtitle() As String
    ''' <summary>
    ''' Each If tests com independently rather than stopping at the first match. Keys spread over
    ''' several lines build tp by appending, so their order sets the order of the text. dattt is
    ''' inserted only by the keys that concatenate it. The title stays "Alert" unless a key
    ''' overrides it.
    ''' </summary>
    Function do_yesno_box(com As String, Optional dattt As String = "") As Boolean
        Dim tit As String = "Alert"
        ' The reset is required so the fallback below can tell that no key matched. Without it,
        ' text left over from an earlier call would be shown.
        tp = ""
        If com = "layer_ne" Then tp = "The defined Function layer name does not exist in the layer stack." & nl & "Do you wish to add it to the stack?"
        If com = "layer_rne" Then tp = "The defined Rule layer name does not exist in the layer stack." & nl & "Do you wish to add it to the stack?"
        If com = "layer_hne" Then tp = "The defined Hatch layer name does not exist in the layer stack." & nl & "Do you wish to add it to the stack?"
        ' These keys take their body from get_help_text and also change the title. If that text
        ' comes back empty, the fallback below shows the key itself.
        If com = "save_ima" Then tp = get_help_text(com) : tit = "Save Image?"
        If com = "repoz_all" Then tp = get_help_text(com) : tit = "Relocate Objects?"
        If com = "repoz_map" Then tp = get_help_text(com) : tit = "Relocate Map?"
        If com = "repoz_mapobj" Then tp = get_help_text(com) : tit = "Relocate Map and Objects?"

        If com = "tuxt" Then tp = "Some rows have non-numerical text present. This function will remove all such text during the calaculation." & nl & nl & "Select Yes to continue or No to abort."
        If com = "photo1" Then tp = "Removing the photo(s) will result in links to database entries being lost," & nl & nl & "Select Yes to continue with the Delete."
        ' For example, com "zmatch" with dattt "12.5" gives "Copy the Z value (12.5) to all
        ' vertices.", two line breaks, and then the line that follows.
        If com = "zmatch" Then tp = "Copy the Z value (" & dattt & ") to all vertices." & nl & nl
        If com = "zmatch" Then tp = tp & "Select Yes to continue with function."
        If com = "xyz_chak" Then tp = "The object currently has multiple X/Y values. Are you sure you wish to replace these with a single X/Y?" & nl & nl
        If com = "xyz_chak" Then tp = tp & "Select Yes to continue with replacement."
        If com = "tableimage" Then tp = "Table image saved to clipboard. Paste the image into your application and then select YES to load the next image." & nl & nl
        If com = "tableimage" Then tp = tp & "Select NO to quit the export operation."
        If com = "arb_merge" Then tp = "Do you wish to IMPORT onto the EXISTING database?" & nl & nl
        If com = "arb_merge" Then tp = tp & "Select NO to overwrite the existing database."
        ' The title is set before the text on this line, so both apply for save_mi.
        If com = "save_mi" Then tit = "Save Database to New Folder" : tp = "Do you wish to also save copies of the linked MAP and/or IMAGE into the same folder?" & nl & nl
        If com = "xyz_make" Then tp = "Can not plot as no XYZ Field exists! " & nl & nl
        If com = "xyz_make" Then tp = tp & "Do you wish to create one?"
        If com = "del_map" Then tp = "Do you wish to remove the system Plan from the Database?"
        If com = "mve_map" Then tp = "The system map has been relocated, do you wish to save these changes for future use?"
        If com = "sel_mult" Then tp = "Do you wish to use the Multiple Picked locations?" & nl & nl
        If com = "sel_mult" Then tp = tp & "Select Yes to Accept."
        If com = "sel_cent" Then tp = "Do you wish to use the Centred location?" & nl & nl
        If com = "sel_cent" Then tp = tp & "Select Yes to Accept."
        If com = "imp_ima" Then tp = "Do you wish to load the image. Any existing image will be removed?"
        If com = "crop_ima" Then tp = "Do you wish to crop the image. The current image will be cropped and permanently changed to the new size." & nl & nl
        If com = "crop_ima" Then tp = tp & "A copy of the current image will be retained in its folder as a .bak file." & nl & nl
        If com = "crop_ima" Then tp = tp & "Select Yes to Crop."

        If com = "sel_free" Then tp = "Do you wish to use the Freehand Picked location?" & nl & nl
        If com = "sel_free" Then tp = tp & "Select Yes to Accept."
        If com = "add_name" Then tp = "Do you wish to add the [" & dattt & "] name to the library?" & nl & nl
        If com = "add_name" Then tp = tp & "Select Yes to Accept."
        If com = "del_var" Then tp = "Selected variable(s) is used as a reference by some Fields or Map/Symbol functions." & nl & nl
        If com = "del_var" Then tp = tp & "These references will NOT be Deleted but will no longer work and may cause errors." & nl & nl
        If com = "del_var" Then tp = tp & "If it is used in the map settings then items may fail to be drawn on the map until manually adjusted." & nl & nl
        If com = "del_var" Then tp = tp & "Select Yes to Continue with Delete or NO to cancel."
        If com = "rename_var" Then tp = "This variable is used as a reference by some Fields or Map/Symbol functions." & nl & nl
        If com = "rename_var" Then tp = tp & "Renaming it will cause the functions to no longer work and may cause errors." & nl & nl
        If com = "rename_var" Then tp = tp & "If it is used in the map settings then items may fail to be drawn on the map until manually adjusted." & nl & nl
        If com = "rename_var" Then tp = tp & "Select Yes to Continue with Rename or NO to cancel."
        If com = "var_purge" Then tp = "All references to Variables which dont exist will be removed from this field." & nl & nl
        If com = "var_purge" Then tp = tp & "Such references are followed by the text #ERROR# on the selected items variable list." & nl & nl
        If com = "var_purge" Then tp = tp & "Select Yes to Continue with Purge or NO to cancel."
        If com = "sel_1name" Then tp = "You have multiple names selected, do you wish to replace your list with a single name [" & dattt & "] ?" & nl & nl
        If com = "sel_1name" Then tp = tp & "Select Yes to Accept or No to abort."
        If com = "paste_raw" Then tp = "Do you wish to set these pasted fields as the only Mandatory Data fields?" & nl & nl
        If com = "paste_raw" Then tp = tp & "Select Yes to Accept."
        If com = "abort" Then tp = "Do you wish to Abort the operation. All changes made will be cancelled." & nl & nl
        If com = "abort" Then tp = tp & "Select Yes to continue with Abort."

        ' These keys keep the default "Alert" title and join two sentences with a blank line in a
        ' single statement.
        If com = "reset_SID" Then tp = "Do you wish to proceed with the RESET?" & nl & nl & "Changes can not be undone!"
        If com = "reset_xyz" Then tp = "Are you SURE you wish to proceed with the RESET?" & nl & nl & "This will reload the original XYZ values and overwrite any changes."
        If com = "confirm_UL" Then tp = "Are you SURE you wish to proceed with the RESET?" & nl & nl & "The program will revert to demonstration mode and your key will be lost!"
        If com = "formula_utr" Then tp = "You have rules which use the TEXT_RESULT but you havent added the USE_TEXT_RESULT command to use the text result. Currently the formula will return a value result only." & nl & nl & "Select No to quit Exit."
        If com = "operation" Then tp = "Do you wish to proceed with the operation?" & nl & nl & "Changes can not be undone!"
        If com = "flippy" Then tp = "Flip Brackets will not change any data already used in the database but this can be done manually from the column drop-down text-format menu." & nl & nl
        If com = "flippy" Then tp = tp & "Do you wish to proceed with the flip operation?" & nl & nl & "Changes can not be undone!"
        If com = "habby" Then tp = "A template is already loaded, selecting a new template will REMOVE any data already entered." & nl & nl
        If com = "habby" Then tp = tp & "Do you wish to proceed with the operation?"
        If com = "operation2" Then tp = "Entered Value: " & dattt & nl & nl & "Do you wish to proceed with the operation?" & nl & nl & "Changes can not be undone!"

        If com = "delete_all_f" Then tp = "Do you wish to continue and DELETE ALL Filters?" & nl & nl & "Deleted items can not be recovered!"
        If com = "delete_all" Then tp = "Do you wish to continue and DELETE ALL entries?" & nl & nl & "Deleted items can not be recovered!"
        If com = "overwrite" Then tp = "Do you wish to continue and Overwite the existing data?"
        If com = "default_cols" Then tp = "Select Yes to Overwrite the existing colours with the default colours?"
        If com = "delete_one" Then tp = "Do you wish to delete the selected entry?" & nl & nl & "Deleted items can not be recovered!"
        If com = "rst2_one" Then tp = "Do you wish to Overwrite the list with the default settings?" & nl & nl & "Warning: The current list entries will be lost."

        If com = "delete_mtrees" Then tp = "The " & dattt & " Selected Rows will be Deleted." & nl
        If com = "delete_mtrees" Then tp = tp & "Select Yes to continue with the Delete."
        If com = "delete_table" Then tp = "The selected table has been used by " & dattt & " rows. The data for these will be lost." & nl & nl
        If com = "delete_table" Then tp = tp & "Select Yes to continue with the Delete."
        If com = "delete_mtree" Then tp = "All Marked Rows will be Deleted." & nl
        If com = "delete_mtree" Then tp = tp & "Select Yes to continue with the Delete."
        If com = "delete_tree" Then tp = "The Cursor Row will be Deleted." & nl
        If com = "delete_tree" Then tp = tp & "Select Yes to continue with the Delete."

        If com = "changes_smp" Then tp = "You have made changes to the System Map which have not been saved to file and which will be lost during the next database load." & nl
        If com = "changes_smp" Then tp = tp & "Select Yes to continue and LOSE your changes."
        If com = "changes_db" Then tp = "You have made changes to the DATABASE which will be lost." & nl
        If com = "changes_db" Then tp = tp & "Select Yes to continue and LOSE your changes."
        If com = "changes_fi" Then tp = "You have made changes to the Fields which will be lost." & nl
        If com = "changes_fi" Then tp = tp & "Select Yes to continue and LOSE your changes."
        If com = "changes_kfi" Then tp = "Do you wish to continue and keep the Field changes?" & nl
        If com = "changes_kfi" Then tp = tp & "Select Yes to continue and KEEP your changes."

        ' Unlike the help-text keys above, this one keeps the default title.
        If com = "changes_dbtp" Then tp = get_help_text(com)
        If com = "changes_tp" Then tp = "You have made changes to the TEMPLATE which will be lost." & nl
        If com = "changes_tp" Then tp = tp & "Select Yes to continue and LOSE your changes."
        If com = "changes" Then tp = "You have made changes which will be lost." & nl
        If com = "changes" Then tp = tp & "Select Yes to continue and LOSE your changes."

        If com = "close" Then tp = "Close AxciScape?"
        If com = "fsb" Then tp = "Use FSB tree icon?"

        ' An unmatched key is shown verbatim as the prompt, so a caller can pass any free text as
        ' com to ask a custom question.
        If tp = "" Then tp = com
        Dim aa As MsgBoxResult = MsgBox(tp, vbYesNo, tit)
        ' Only an explicit No returns False. Every other result counts as acceptance.
        If aa = vbNo Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' typ selects the body, ttyp selects the title and do_crit selects a critical or information
    ''' icon. dat is used only by typ 2. A typ with no match shows an empty body.
    ''' </summary>
    Sub do_a_message(typ As Short, ttyp As Short, dat As String, do_crit As Boolean)
        tp = ""
        If typ = 1 Then tp = "No text defined."
        If typ = 2 Then tp = "Field name [" & dat & "] doesnt exist."
        If typ = 3 Then tp = "No Field name text defined."
        If typ = 4 Then tp = "The clipboard is either empty or contains incompatible data (such as graphics)"
        If typ = 5 Then tp = "Folder not found!"
        If typ = 6 Then tp = "Not a valid Database File"
        If typ = 7 Then tp = "File not found! The selected file may be deleted or its name/path changed."
        If typ = 8 Then tp = "No Filter Links exist"
        If typ = 9 Then tp = "Must be a positive value (0-??)."
        ' Reset so that an unmatched ttyp gives an empty title instead of a stale one.
        tp2 = ""
        If ttyp = 0 Then tp2 = "Error"
        If ttyp = 1 Then tp2 = "Error on Load From clipboard"
        If ttyp = 2 Then tp2 = "Load File"
        If ttyp = 3 Then tp2 = "Error Found: Can not convert"
        If do_crit Then
            MsgBox(tp, vbCritical, tp2)
        Else
            MsgBox(tp, MsgBoxStyle.Information, tp2)
        End If
    End Sub


    ''' <summary>
    ''' When make_dump is False the call only counts the error. Otherwise it builds one entry with
    ''' three parts: an object line chosen by funk, an item label chosen by item, and an error
    ''' phrase chosen by errok, with auxx giving the detail in brackets. The entry is appended to
    ''' the_text_dump.
    ''' </summary>
    Sub make_draw_error(err_numbb As Integer, make_dump As Boolean, funk As Short, item As Short, errok As Short, draw_index As Integer, auxx As String)
        If make_dump = False Then
            fields_draw_errorz_count = fields_draw_errorz_count + 1
            Exit Sub
        End If
        ' A negative errok is derived from err_numbb: -1 becomes 1, -2 becomes 6, -3 becomes 7 and
        ' -4 becomes 2. Any other err_numbb leaves errok negative, so no error phrase is appended.
        If errok < 0 Then
            If err_numbb = -1 Then errok = 1
            If err_numbb = -2 Then errok = 6
            If err_numbb = -3 Then errok = 7
            If err_numbb = -4 Then errok = 2
        End If
        ' Only for the "name not found" code, an empty auxx is filled from row 0 of the diamak
        ' table at draw_index.
        If errok = 1 And auxx = "" Then auxx = unpack_mapsett_k_diamak(0, draw_index)
        Dim temps As String = ""
        ' If auxx is still empty, the field title at the shared return index is used. A negative
        ' index leaves auxx empty, so the entry shows empty brackets.
        If auxx = "" Then
            If get_true_or_field_value_return_index >= 0 Then
                auxx = fields_gridtitle(get_true_or_field_value_return_index)
            End If
        End If
        ' The heading appears only while the counter is zero. If a counting-only pass has already
        ' raised the counter, a later dumping pass gets no heading unless the counter is reset
        ' first. Two blank lines separate the heading from any earlier dump text.
        If fields_draw_errorz_count = 0 Then
            If the_text_dump <> "" Then temps = temps & nl & nl
            temps = temps & "MAP DRAWING ERRORS." & nl & nl
        End If
        ' Each object line ends with a line break and three spaces, which indent the detail that
        ' follows. A funk with no match adds nothing. funk 5 does not read the description array.
        If funk = 1 Then temps = temps & "Circle (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 2 Then temps = temps & "Donut (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 3 Then temps = temps & "Canopy (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 4 Then temps = temps & "Polyline Circle (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 5 Then temps = temps & "Can Not Plot - Object X/Y is outside map area." & nl & "   "
        If funk = 6 Then temps = temps & "Shadow Segment (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 7 Then temps = temps & "Symbol (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 8 Then temps = temps & "Radial/Arrow Line (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 9 Then temps = temps & "Segment (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 10 Then temps = temps & "3D-Tree (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 11 Then temps = temps & "Outline (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 12 Then temps = temps & "Circle Percentage (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 13 Then temps = temps & "Square (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 14 Then temps = temps & "Circle Multiplier (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 15 Then temps = temps & "Modified RPA (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 16 Then temps = temps & "3D-Cylinder (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "
        If funk = 17 Then temps = temps & "Text Line (" & unpack_mapsett_k_descr(draw_index) & ")." & nl & "   "

        ' item 0 adds no label, so the error phrase follows the object line directly. Otherwise
        ' the label is followed by a space so the phrase reads on, for example "Diameter value is
        ' less than zero (-2)." for item 1, errok 4 and auxx "-2".
        If item = 0 Then temps = temps & ""
        If item = 1 Then temps = temps & "Diameter "
        If item = 2 Then temps = temps & "Field name "
        If item = 3 Then temps = temps & "Sides "
        If item = 4 Then temps = temps & "Inner Diameter "
        If item = 5 Then temps = temps & "Outer Diameter "
        If item = 6 Then temps = temps & "North "
        If item = 7 Then temps = temps & "South "
        If item = 8 Then temps = temps & "East "
        If item = 9 Then temps = temps & "West "
        If item = 10 Then temps = temps & "Height "
        If item = 11 Then temps = temps & "Length "
        If item = 12 Then temps = temps & "Bearing "
        If item = 13 Then temps = temps & "Lwr-Height "
        If item = 14 Then temps = temps & "Offset "
        If item = 15 Then temps = temps & "Percentage "
        If item = 16 Then temps = temps & "Multiplier "
        If item = 17 Then temps = temps & "Text "


        ' Codes 6 to 8 start with " - " so they read after a label. Code 12 uses auxx as the limit
        ' rather than as a name.
        If errok = 1 Then temps = temps & "Field or Variable NAME is not found (" & auxx & ")."
        If errok = 2 Then temps = temps & "is zero or No data found (" & auxx & ")."
        If errok = 3 Then temps = temps & "Outer Diameter is same/smaller than inner Diameter (" & auxx & ")."
        If errok = 4 Then temps = temps & "value is less than zero (" & auxx & ")."
        If errok = 5 Then temps = temps & "value is not valid (" & auxx & ")."
        If errok = 6 Then temps = temps & " - No data found within target field or variable (" & auxx & ")."
        If errok = 7 Then temps = temps & " - No valid numeric data found within target field or variable(" & auxx & ")."
        If errok = 8 Then temps = temps & " - Name not found (" & auxx & ")."
        If errok = 9 Then temps = temps & "value not between -360 and +360 (" & auxx & ")."
        If errok = 10 Then temps = temps & "value is less than or equal to zero (" & auxx & ")."

        ' Code 11 ignores auxx entirely.
        If (errok = 11) Then temps = temps & "Invalid vertice count, vertice spacing or other error."
        If errok = 12 Then temps = temps & "value is greater than function limit of " & auxx & "."

        ' The counter is raised only after the text is built, so later calls skip the heading.
        ' Each draw entry is followed by a blank line.
        fields_draw_errorz_count = fields_draw_errorz_count + 1
        the_text_dump = the_text_dump & temps & nl & nl
    End Sub
    ''' <summary>
    ''' Works like make_draw_error. make_dump False only counts, kode selects the message,
    ''' field_index selects the field title, and formula_err and formula_err2 refine formula errors.
    ''' Each entry ends with a single line break, not the blank line used for draw entries.
    ''' </summary>
    Sub make_field_error(make_dump As Boolean, kode As Short, field_index As Integer, formula_err As Short, formula_err2 As Short)
        If make_dump = False Then
            fields_data_errors_countt = fields_data_errors_countt + 1
            Exit Sub
        End If
        Dim temps As String = ""
        Dim extr As String = ""
        ' The prefix names the part of the formula that failed and is used only when kode is 5. A
        ' formula_err2 outside 1 to 10 leaves it empty.
        If formula_err2 = 1 Then extr = "Height - "
        If formula_err2 = 2 Then extr = "Crown Height - "
        If formula_err2 = 3 Then extr = "Canopy - "
        If formula_err2 = 4 Then extr = "Crown Hgt/Height - "
        If formula_err2 = 5 Then extr = "Canopy N - "
        If formula_err2 = 6 Then extr = "Canopy E - "
        If formula_err2 = 7 Then extr = "Canopy S - "
        If formula_err2 = 8 Then extr = "Canopy W - "
        If formula_err2 = 9 Then extr = "Crown Shape - "
        If formula_err2 = 10 Then extr = "Mean Diameter - "

        ' Unlike the draw heading, no blank lines are inserted before it, even when the_text_dump
        ' already holds text.
        If fields_data_errors_countt = 0 Then
            temps = temps & "FIELD ERRORS." & nl & nl
        End If
        ' Every kode except 8 reads fields_gridtitle(field_index), so field_index must be valid
        ' for those codes.
        If kode = 1 Then temps = temps & "Mandatory Field has no data (" & fields_gridtitle(field_index) & ")."
        If kode = 2 Then temps = temps & "Requires a valid number (" & fields_gridtitle(field_index) & ")."
        If kode = 3 Then temps = temps & "Value less than lower limit (" & fields_gridtitle(field_index) & ")."
        If kode = 4 Then temps = temps & "Value higher than upper limit (" & fields_gridtitle(field_index) & ")."
        ' For example, kode 5 with formula_err -6, formula_err2 1 and a field titled "Volume"
        ' gives "Formula (Volume) - Height - Can not Squareroot a negative number." A formula_err
        ' outside -1 to -12 leaves only the prefix.
        If kode = 5 Then
            temps = temps & "Formula (" & fields_gridtitle(field_index) & ") - " & extr
            If formula_err = -1 Then temps = temps & "No data found in valid field."
            If formula_err = -2 Then temps = temps & "Expecting 1 value (too many present)."
            If formula_err = -3 Then temps = temps & "Value illegal."
            If formula_err = -4 Then temps = temps & "Field name or Variable not found."
            If formula_err = -5 Then temps = temps & "Can not use value from failed formula."
            If formula_err = -6 Then temps = temps & "Can not Squareroot a negative number."
            If formula_err = -7 Then temps = temps & "Formula contains no instructions."
            If formula_err = -8 Then temps = temps & "Formula caught in a loop."
            If formula_err = -9 Then temps = temps & "IF FIELD TEXT= (field name not found)."
            If formula_err = -10 Then temps = temps & " = FIELD TEXT (field name not found)."
            If formula_err = -11 Then temps = temps & "Insufficient values found."
            If formula_err = -12 Then temps = temps & "Value illegal or out of range."

        End If
        If kode = 6 Then temps = temps & "Not Found on List (" & fields_gridtitle(field_index) & ")."
        If kode = 7 Then temps = temps & "Requires a valid positive number (" & fields_gridtitle(field_index) & ")."
        ' This is the only code with no bracketed field name, so field_index is not read here.
        If kode = 8 Then temps = temps & "Shape field requires a value 1-5 or a single letter  F M N S C"
        ' fields_controldata is read at the same index as fields_gridtitle to name the missing
        ' variable.
        If kode = 9 Then temps = temps & "Variable (" & fields_gridtitle(field_index) & ") - Variable name (" & fields_controldata(field_index) & ") not found."
        ' The counter rises after the text is built, so only the first dumped entry after a reset
        ' carries the heading.
        fields_data_errors_countt = fields_data_errors_countt + 1
        the_text_dump = the_text_dump & temps & nl
    End Sub

End Module

Imports System.ComponentModel
Imports System.IO
Public Class axom_table
#Region "new table ideas 2018"
    'table - rebuilding mode ...
    '1. Save the rebuilt table in THIS table window and do significant processing in the 'table_template_mod' Module.
    '2. Only reload values from the table into the habitat/score/value at: Opening, Closing, Exporting (as image) when
    '   rebuilding is required ... 
    'Mon 26 March 2018
#End Region

    Friend myfnama As String
    Friend defdata As String
    Friend axiom_return_status As Short = -1

    Friend org_user_data As String = "" 'original DAT (permenant datar id loaded from SQL database)
    Friend org_control_datar As String = ""
    Dim LOADED_habitat As String = ""


    Dim habitatzz(0) As String
    Dim habitatz_count As Short = 0
    Private Sub axom_table_Load(sender As Object, e As EventArgs) Handles Me.Load

        If axomtable_maxx Then Me.WindowState = FormWindowState.Maximized

        score_lab_copy = score_lab
        CUR_SELECTED_PANA = ""


        'unpack data and LOAD into habitat /score /then be used to update the panel tabla ...
        LOADED_habitat = unpack_and_LABELload_user_data(True, False, org_user_data)

        'create table from scratch
        table_template_mod.USERmode = True
        table_template_mod.editmode = True
        ' update_data and the rebuild steps read the table through flop, so it must point at flp
        ' before any table is loaded.
        table_template_mod.flop = flp


        habitatz_count = 0
        hab_lab.Text = ""

        '---search cat for tables and update 'habitatzz with each match 
        '-----------------------------------
        score_lab.Text = unpack_and_LABELload_user_data(False, True, org_user_data)
        ' Control data is split on "~". Entries starting with "<" are table names and are kept
        ' without the "<".
        unpack_list_stringss(org_control_datar, "~")
        If unpack_listval_countt <> 0 Then
            For y = 0 To unpack_listval_countt - 1

                If unpack_listval(y).StartsWith("<") Then
                    ' habitatzz starts with one slot, so the first match fills slot 0 and each
                    ' later match adds one slot.
                    ReDim Preserve habitatzz(habitatz_count)
                    habitatzz(habitatz_count) = Mid(unpack_listval(y), 2)
                    habitatz_count += 1
                End If

            Next
        End If



        If habitatz_count = 0 Then
            MsgBox("No tables found for this field!")
            ' Close does not end this handler, so the checks below still run.
            Me.Close()
        End If
        '--------------------------------------

        'use the extracted habitatz() to test if loaded habitat is an actual table within this field
        If LOADED_habitat <> "" Then
            Dim room As Boolean = False
            For y = 0 To habitatz_count - 1
                If LOADED_habitat = habitatzz(y) Then room = True
            Next

            ' If the saved table is no longer among the field's tables, the saved values are
            ' dropped, so OK returns only the score.
            If Not room Then
                score_lab.Text = "Error - Table Not found"
                MsgBox(LOADED_habitat & " Table not found within field. Have you deleted it?")
                LOADED_habitat = ""
                org_user_data = ""

            Else
                hab_lab.Text = LOADED_habitat
                loadup_habation()
                load_ALL_rules(zaxa_ruler)
                calc_score()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds org_user_data from scratch out of the current score, table name and cell labels.
    ''' With no table loaded, only the score is returned.
    ''' </summary>
    Private Sub update_data()

        table_template_mod.CUR_SELECTED_PANA = ""
        org_user_data = ""


        'export data  checks in DESELECTED order first, so tht order not important 
        '--------------------------------------------------------------------
        If LOADED_habitat = "" Then
            '1st variable check - NO habitat then return score =UserData
            org_user_data = org_user_data & "&" & score_lab.Text & "^"
        Else
            '2nd variable check - SCORE/HABITAT/values;=UserData in loaded habitat orders

            org_user_data = org_user_data & "&" & score_lab.Text & "^" 'score
            ' Example of the string this builds: score "12", table "A" and one cell C1 holding "5"
            ' give "&12^+A^!C1^%5^".
            org_user_data = org_user_data & "+" & LOADED_habitat & "^" 'habitat


            Dim get_ALL_values As String = ""
            Dim i, h As Integer
            Dim hpana As Panel
            Dim xlab As Label
            For i = 0 To flop.Controls.Count - 1
                hpana = flop.Controls(i)

                ' Panels whose names begin with "H" add no values. Only "T" panels with "C" cells
                ' and "N" panels are read.
                If Not hpana.Name.StartsWith("H") Then
                    For h = 0 To hpana.Controls.Count - 1
                        ' Every child of a panel not starting with "H" must be a Label. CType
                        ' throws on any other control.
                        xlab = CType(hpana.Controls(h), Label)


                        If hpana.Name.StartsWith("T") Then

                            If xlab.Name.StartsWith("C") Then
                                get_ALL_values = get_ALL_values & "!" & xlab.Name & "^" & "%" & xlab.Text & "^"

                            End If

                        End If

                        If hpana.Name.StartsWith("N") Then

                            ' Only cells whose template stat is not flagged as calculated are
                            ' saved. The index comes from the cell's Tag after its first three
                            ' characters. Calculated cells are left out because calc_score
                            ' rebuilds them on reload.
                            If Not decode_statt(2, template_statt(CInt(Val(Mid(xlab.Tag, 4))))) Then 'Not calced cell 
                                get_ALL_values = get_ALL_values & "!" & xlab.Name & "^" & "%" & xlab.Text & "^"

                            End If

                        End If


                    Next

                End If

            Next

            org_user_data = org_user_data & get_ALL_values

        End If

    End Sub
    Private Sub ok_but_Click(sender As Object, e As EventArgs) Handles ok_but.Click

        update_data()

        ' 0 means OK. The default is -1, so closing any other way counts as cancel for the caller.
        axiom_return_status = 0
        cancel_all_dims()
        Me.Close()

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        axiom_return_status = -1
        cancel_all_dims()
        Close()

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim mysetdo_order As dsp_order = New dsp_order
        mysetdo_order.sdo_lb.Items.Clear()
        If habitatz_count <> 0 Then
            Dim y As Integer
            For y = 0 To habitatz_count - 1
                mysetdo_order.sdo_lb.Items.Add(habitatzz(y))
            Next
        End If
        mysetdo_order.sdo_lb.Sorted = True
        mysetdo_order.a_modeeeq = 2
        mysetdo_order.mup_but.Visible = False
        mysetdo_order.mdn_but.Visible = False
        mysetdo_order.res_but.Visible = False
        mysetdo_order.help_laba.Visible = False

        mysetdo_order.Text = "Select Table and OK to Proceed"
        mysetdo_order.Width = 800
        mysetdo_order.ShowDialog()
        ' A negative return means the picker was cancelled, and the current table is kept.
        If mysetdo_order.a_mode_return < 0 Then Exit Sub


        If LOADED_habitat <> "" Then 'probable change
            If LOADED_habitat <> mysetdo_order.a_mode_return_text Then
                ' Switching to a different table only goes ahead after confirmation. The old cell
                ' values are cleared so they are not loaded into the new table.
                If Not do_yesno_box("habby", "") Then Exit Sub
                org_user_data = ""
            End If
        End If

        LOADED_habitat = mysetdo_order.a_mode_return_text 'return text var  ... ?
        hab_lab.Text = LOADED_habitat

        ' With no table picked, the score falls back to the field's prefilled data.
        If LOADED_habitat = "" Then
            'reload usr data /score//old - NO Habitat data used 
            Dim myi As Integer = get_field_index_from_name(myfnama)
            score_lab.Text = fields_PreFILLdatar(myi)

        Else
            'reload user data and field data .. BUT NOT SCORE? score comes from habitat rules and this needs to be rebuilt FIRST?
            loadup_habation()
            load_ALL_rules(zaxa_ruler)
            calc_score()

        End If

    End Sub
    Private Sub loadup_habation()

        load_a_habitat_tabla(True, LOADED_habitat, myfnama)
        unpack_and_LABELload_user_data(False, False, org_user_data)
        update_tabler()
    End Sub

    Private Sub axom_table_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Remembered so the next opening starts maximized.
        axomtable_maxx = False
        If Me.WindowState = FormWindowState.Maximized Then
            axomtable_maxx = True
        Else

        End If


        cancel_all_dims()


    End Sub
    Private Sub score_lab_Click(sender As Object, e As EventArgs) Handles score_lab.Click

    End Sub
    Private Sub hab_cms_Opening(sender As Object, e As CancelEventArgs)

    End Sub
    Private Sub hab_cms_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)

    End Sub
    Private Sub axom_table_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Maximized Then
            update_tabler()
        End If
        If Me.WindowState = FormWindowState.Normal Then
            update_tabler()
        End If
    End Sub
    Private Sub axom_table_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        update_tabler()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        funct_cms.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub funct_cms_Opening(sender As Object, e As CancelEventArgs) Handles funct_cms.Opening

    End Sub

    Private Sub funct_cms_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles funct_cms.ItemClicked

    End Sub
    Private Sub ExportTableAsTextToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportTableAsTextToClipboardToolStripMenuItem.Click
        ' An empty table label means no table is loaded, so there is nothing to export.
        If hab_lab.Text = "" Then Exit Sub
        set_clipboard_text(export_flop_as_textt("", hab_lab.Text, score_lab.Text), True, "Table data copied.")
    End Sub

    Private Sub ExportTableAsImagejpgToFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportTableAsImagejpgToFileToolStripMenuItem.Click
        If hab_lab.Text = "" Then Exit Sub
        ' The form leaves Maximized before flp.Width is passed to the export.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal

        With Form1.sfd
            .FileName = ""

            .Title = "Set Export Filename"
            .Filter = "PNG Files (*.png)|*.png"
            If .ShowDialog = DialogResult.Cancel Then Exit Sub

        End With

        '-- put in new loaded table data user datar , score= that of score_lab ...
        update_data()

        '--now export ..  table format and data as image into the chosen file
        If export_flop_as_imagea(Form1.sfd.FileName, myfnama, LOADED_habitat, score_lab.Text, flp.Width, org_user_data) < 0 Then
            MsgBox("Error save as image")
        Else
            MsgBox("Saved as image file")
        End If

        '----  BUT must relode the form elements as they may be ruined as changed by the SAVE image process
        table_template_mod.flop = flp
        loadup_habation()
        load_ALL_rules(zaxa_ruler)
        calc_score()
    End Sub

    Private Sub ExportTableAsTextToFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportTableAsTextToFileToolStripMenuItem.Click
        If hab_lab.Text = "" Then Exit Sub


        With Form1.sfd
            .FileName = ""
            .Title = "Set Export Filename"
            .Filter = "TXT Files (*.txt)|*.txt"
            If .ShowDialog = DialogResult.Cancel Then Exit Sub

        End With

        tp = export_flop_as_textt("", hab_lab.Text, score_lab.Text) 'not full names
        ' An existing file is removed first, so the export replaces it.
        If File.Exists(Form1.sfd.FileName) Then File.Delete(Form1.sfd.FileName)
        If create_sw(Form1.sfd.FileName) Then
            sw.Write(tp)
            sw.Close()
            MsgBox("File saved.")
        End If

    End Sub

    Private Sub ExportTableAsImageToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportTableAsImageToClipboardToolStripMenuItem.Click
        If hab_lab.Text = "" Then Exit Sub
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal
        '-- put in new loaded table data user datar , score= that of score_lab ...
        update_data()

        If export_flop_as_imagea("", myfnama, LOADED_habitat, score_lab.Text, flp.Width, org_user_data) < 0 Then
            MsgBox("Error export as image")
        End If

        '----  BUT must relode the form elements as they may be ruined as changed by the SAVE image process
        table_template_mod.flop = flp
        loadup_habation()
        load_ALL_rules(zaxa_ruler)
        calc_score()

    End Sub
End Class

Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Photos: the database's photo folder (Photographs), photos of a record (Add Images and the edit
''' screen's thumbnails) and photo placeholders on the map, on a Form1 holding a one-field template,
''' one record and a work folder the test writes.
''' </summary>
Public Class PhotoTests
    Implements IDisposable
    ''' <summary>
    ''' Each test gets its own folder under the temp path, because xUnit makes a new instance of the
    ''' class for each test. load points the module's work path here, and Dispose removes the folder
    ''' with everything the test wrote.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "vt_photo_" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' The recursive delete runs after every test, so photo files, thumbnails, logs and the saved
    ''' database never carry over into the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Puts the shared module state into one known shape before each test. The module's arrays and
    ''' counters outlive a test, so each photo counter and path is set back here instead of being
    ''' taken from an earlier run.
    ''' </summary>
    Private Function load() As Form1
        ' The System subfolder must exist beforehand, because the Photographs scan writes its
        ' photo_log.axr there and the first test reads it back.
        Directory.CreateDirectory(Path.Combine(dir, "System"))
        Dim p As String = Path.Combine(dir, "t.axt")
        ' A six-line template file; get_templatavv reads it into the default Form1 below.
        File.WriteAllLines(p, {"AXtmt_901_01", "res", "res", "Cname", "D101", "~"})
        main_modw.chk_field_arrayyy(10, True, 0)
        main_modw.klr_mapsett()
        For Each a In {"listnum", "unpack_combo", "xyz", "photo", "photoholder"}
            main_modw.chk_array(a, 10, -1, True)
        Next
        ' With both counters at zero and photo_Mainpath empty, each test builds its photo list and
        ' placeholders from nothing.
        main_modw.photo_countt = 0
        main_modw.photoHOLDER_count = 0
        main_modw.photo_Mainpath = ""
        ' The work folder and the live database path both sit in dir, so anything the code writes
        ' beside them lands in the folder that Dispose deletes.
        main_modw.system_work_path = dir
        main_modw.database_LIVE_Npath = Path.Combine(dir, "db.axd")
        ' The default instance, which the module's screens draw on.
        Dim f As Form1 = Global.valviza.My.MyProject.Forms.Form1
        f.get_templatavv(p, 0)
        ' One record, index 0, made current; the photo tests later see an SVI entry added in front
        ' of its text.
        main_modw.chk_array("data", 5, -1, True)
        main_modw.data(0) = "name#one~"
        main_modw.data_count = 1
        main_modw.current_index = 0
        Return f
    End Function

    ''' <summary>
    ''' Runs a step whose screen refresh, on this branch, may end in a part of another area (start:
    ''' do_readouttt, and the battery status Mono does not give); the photo work comes before it.
    ''' </summary>
    Private Shared Sub run(a As Action)
        ' Only a NotImplementedException is swallowed, whether thrown directly or wrapped as the
        ' InnerException of the TargetInvocationException that reflection raises. Any other
        ' failure still fails the test. Because the photo work runs before the refresh, its
        ' effects are already in place when the exception is caught.
        Try
            a()
        Catch ex As Exception When TypeOf If(ex.InnerException, ex) Is NotImplementedException
        End Try
    End Sub

    ''' <summary>Raises the control's event as a user would (through its Handles).</summary>
    Private Shared Sub raise(c As Control, what As String, Optional x As Integer = 0, Optional y As Integer = 0)
        ' OnClick takes plain EventArgs; the mouse handlers get a left-button, single-click
        ' MouseEventArgs at (x, y) in the control's own coordinates.
        Dim arg As Object = EventArgs.Empty
        If what <> "OnClick" Then arg = New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        ' The protected On... method is found on Control and invoked by reflection, which
        ' dispatches to the control's override and raises the event, so its Handles clauses run.
        ' The call goes through run so that a NotImplementedException from a later refresh does
        ' not end the test.
        run(Sub() GetType(Control).GetMethod(what, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {arg}))
    End Sub

    ''' <summary>
    ''' Answers Form1's file dialog (Mono's) by typing the files' full paths and pressing Open. It
    ''' waits first for the dialog's thumbnail thread, since closing waits on a lock that thread
    ''' holds while it calls into the window.
    ''' </summary>
    Private Shared Function pick_files(f As Form1, fm As Form, ParamArray names As String()) As Boolean
        ' Half a second of DoEvents pumping lets the dialog's thumbnail thread get past its window
        ' calls before Open is pressed.
        Dim t0 As Date = Date.Now
        Do While (Date.Now - t0).TotalMilliseconds < 500
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Dim fd = GetType(FileDialog)
        ' FileDialog's private fileNameComboBox gets each full path in double quotes with a space
        ' between, e.g. "…\b.png" "…\a.png", so Open takes several files in the order typed.
        CType(fd.GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.ofd), ComboBox).Text = """" & String.Join(""" """, names) & """"
        ' fm is not used here: the dialog is reached through f.ofd, and pressing its open button
        ' closes it with the typed names.
        CType(fd.GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.ofd), Button).PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Writes a blank PNG of the given size; only the dimensions matter to the thumbnail checks.
    ''' </summary>
    Private Shared Sub write_image(p As String, w As Integer, h As Integer)
        Using b As New Drawing.Bitmap(w, h)
            b.Save(p, Drawing.Imaging.ImageFormat.Png)
        End Using
    End Sub

    <Fact>
    Public Sub Folder_images_are_listed_attached_reordered_and_removed()
        ' Goes through Photographs to set the database's photo folder, attaches both images to the
        ' record, and then reorders and deletes them on the edit screen.
        Using f = load()
            Dim ph As String = Path.Combine(dir, "photos")
            Directory.CreateDirectory(ph)
            write_image(Path.Combine(ph, "a.png"), 400, 200)
            write_image(Path.Combine(ph, "b.png"), 30, 60)
            Dim asked As String = ""
            ' One answerer handles both boxes the menu item opens. The folder form gets the name
            ' "photos", relative to the database (db_rb). The choice form, which reports the
            ' images already in the folder, gets its top option.
            Using a As New DialogAnswerer(Function(fm, txt)
                                              If TypeOf fm Is photo_path_form Then
                                                  Dim pf = CType(fm, photo_path_form)
                                                  pf.fname_tb.Text = "photos"
                                                  pf.db_rb.Checked = True
                                                  pf.Button1.PerformClick()
                                                  Return True
                                              End If
                                              If TypeOf fm Is choice_form Then
                                                  ' The choice form's title is kept so the count it
                                                  ' reports can be checked after the answerer closes.
                                                  asked = CType(fm, choice_form).tit_lab.Text
                                                  CType(fm, choice_form).top_rb.Checked = True
                                                  CType(fm, choice_form).Button1.PerformClick()
                                                  Return True
                                              End If
                                              Return False
                                          End Function)
                f.ToolStripMenuItem18.PerformClick()
            End Using
            ' Both PNGs written above are counted, and photo_Mainpath becomes the folder under
            ' dir.
            Assert.Contains("2 Image Files already Exist", asked)
            Assert.Equal(ph, main_modw.photo_Mainpath)
            Assert.Equal(2, main_modw.photo_countt)
            ' A thumbnail is written beside each image with ".ait" appended to its name; the 400
            ' by 200 image gives one 250 pixels wide.
            Using th As New Drawing.Bitmap(Path.Combine(ph, "a.png.ait"))
                Assert.Equal(250, th.Width)
            End Using
            ' The log is sorted before the comparison, so the order in which the folder was
            ' scanned does not matter.
            Assert.Equal({"a.png", "b.png"}, File.ReadAllLines(Path.Combine(dir, "System", "photo_log.axr")).OrderBy(Function(s) s).ToArray())

            ' The Add Images button opens the file dialog, and b.png is picked before a.png.
            Using a As New DialogAnswerer(Function(fm, txt) pick_files(f, fm, Path.Combine(ph, "b.png"), Path.Combine(ph, "a.png")))
                raise(f.add_image_edit_but, "OnClick")
            End Using
            ' The record gains a leading SVI entry that holds two photo indexes, 1 then 0, in the
            ' order the files were picked and ahead of the record's own field text.
            Assert.Equal("SVI#1|0|~name#one~", main_modw.data(0))

            ' The edit screen's thumbnails: pick the second, move it up, then delete the first.
            main_modw.esdisp = True
            ' esdisp is set first so that dsp_edit_screen lays out the edit screen, filling
            ' Photo_field_count and the thumbnail and button rectangles read below.
            run(AddressOf main_modw.dsp_edit_screen)
            Assert.Equal(2, main_modw.Photo_field_count)
            ' A tap presses and releases five pixels inside a rectangle of epb, then redraws, so
            ' the rectangles are laid out again before the next tap.
            Dim tap = Sub(r As Drawing.Rectangle)
                          raise(f.epb, "OnMouseDown", r.X + 5, r.Y + 5)
                          raise(f.epb, "OnMouseUp", r.X + 5, r.Y + 5)
                          run(AddressOf main_modw.dsp_edit_screen)
                      End Sub
            ' Selecting thumbnail 1 and moving it up turns the order 1|0 into 0|1.
            tap(main_modw.Photo_field_ima_rectt(1))
            tap(main_modw.Photo_field_up_rect)
            Assert.Equal("SVI#0|1|~name#one~", main_modw.data(0))
            Using a As New DialogAnswerer(Function(fm, txt)
                                              fm.DialogResult = DialogResult.Yes
                                              Return True
                                          End Function)
                ' Delete asks for confirmation first; Yes removes the selected entry, 0, now at
                ' the front, which leaves 1.
                tap(main_modw.Photo_field_del_rectt)
            End Using
            Assert.Equal("SVI#1|~name#one~", main_modw.data(0))
        End Using
    End Sub

    <Fact>
    Public Sub Placeholders_are_placed_pointed_rotated_and_deleted_and_survive_a_save()
        ' Places one placeholder on the map and points and turns it. It then writes the database,
        ' reads it back line by line, and finally selects and deletes the placeholder.
        Using f = load()
            Dim ph As String = Path.Combine(dir, "photos")
            Directory.CreateDirectory(ph)
            write_image(Path.Combine(ph, "c.png"), 20, 20)
            ' The photo folder is set directly here, without Photographs. At zoom 1, screen and
            ' map coordinates differ only in the sign of y.
            main_modw.photo_Mainpath = ph
            main_modw.zoom_rrate = 1
            ' Add: a click plots the placeholder, a press and release sets its direction and asks
            ' for its photo.
            raise(f.Button40, "OnClick")
            ' The first release only plots the point. The private map_mode field, read by
            ' reflection, must then hold 8803 before the press and release that set the direction.
            raise(f.mpb, "OnMouseUp", 100, 100)
            Assert.Equal(8803S, GetType(Form1).GetField("map_mode", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
            raise(f.mpb, "OnMouseDown", 100, 100)
            ' The release opens the file dialog for the placeholder's photo, which is answered
            ' with c.png.
            Using a As New DialogAnswerer(Function(fm, txt) pick_files(f, fm, Path.Combine(ph, "c.png")))
                raise(f.mpb, "OnMouseUp", 150, 100)
            End Using
            Assert.Equal(1, main_modw.photoHOLDER_count)
            ' The placeholder links to photo 0, and the photo list stores the file name relative
            ' to photo_Mainpath.
            Assert.Equal(0, main_modw.photoHOLDER_photo_id(0))
            Assert.Equal("c.png", main_modw.photo_pathh(0))
            ' Screen (100, 100) is map (100, -100) at zoom 1; the release to its right faces east.
            Assert.Equal(100.0, main_modw.photoHOLDER_x(0))
            Assert.Equal(-100.0, main_modw.photoHOLDER_y(0))
            Assert.Equal(90.0F, main_modw.photoHOLDER_rot(0))
            raise(f.ph_rot_but, "OnClick")
            raise(f.mpb, "OnMouseDown", 100, 150)
            raise(f.mpb, "OnMouseUp", 100, 150)
            ' After ph_rot_but, a press and release at (100, 150) turn the placeholder to 180.
            ' That point is below it on screen, and so to the south on the map.
            Assert.Equal(180.0F, main_modw.photoHOLDER_rot(0))

            ' The database writer a licensed save reaches, then the reader.
            Dim db As String = Path.Combine(dir, "db.axd")
            ' save_true_databasev is private, so it is called directly with the path and must
            ' return True.
            Assert.True(CBool(GetType(Form1).GetMethod("save_true_databasev", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {db})))
            ' The asserted values are cleared before the read, so the checks after it can only
            ' pass on what the file holds.
            main_modw.photo_countt = 0 : main_modw.photo_pathh(0) = "" : main_modw.photo_Mainpath = ""
            main_modw.photoHOLDER_count = 0 : main_modw.photoHOLDER_photo_id(0) = -1 : main_modw.photoHOLDER_y(0) = 0 : main_modw.photoHOLDER_rot(0) = 0
            ' The reader load_true_database runs each line through; the load itself starts with
            ' reset_program, which reaches shells of other areas (map, start) on this branch.
            Dim scan = GetType(Form1).GetMethod("scan_datebase_for_entry", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' The first three lines of the written file are skipped; each remaining line is
            ' trimmed and passed to the reader with False and True.
            For Each ln In File.ReadAllLines(db).Skip(3)
                scan.Invoke(f, {False, True, ln.Trim()})
            Next
            ' The folder, photo name, placeholder link, y and rotation all come back from the
            ' file; x was not cleared above and is not checked.
            Assert.Equal(ph, main_modw.photo_Mainpath)
            Assert.Equal(1, main_modw.photo_countt)
            Assert.Equal("c.png", main_modw.photo_pathh(0))
            Assert.Equal(1, main_modw.photoHOLDER_count)
            Assert.Equal(0, main_modw.photoHOLDER_photo_id(0))
            Assert.Equal(-100.0, main_modw.photoHOLDER_y(0))
            Assert.Equal(180.0F, main_modw.photoHOLDER_rot(0))

            ' Next selects it; delete asks first.
            raise(f.Button39, "OnClick")
            Using a As New DialogAnswerer(Function(fm, txt)
                                              fm.DialogResult = DialogResult.Yes
                                              Return True
                                          End Function)
                raise(f.ph_del_but, "OnClick")
            End Using
            ' Yes to the confirmation removes the placeholder, leaving none.
            Assert.Equal(0, main_modw.photoHOLDER_count)
        End Using
    End Sub

    <Fact>
    Public Sub Photographs_leaves_a_missing_folder_on_exit_and_erases_only_images()
        ' Runs Photographs twice: first with photo_Mainpath naming a folder that does not exist,
        ' then after creating that folder with an image and a text file in it.
        Using f = load()
            Dim ph As String = Path.Combine(dir, "photos")
            main_modw.photo_Mainpath = ph
            Dim asked As String = ""
            ' The choice form reports the missing folder, and its middle option leaves without
            ' changing the path.
            Using a As New DialogAnswerer(Function(fm, txt)
                                              asked = CType(fm, choice_form).tit_lab.Text
                                              CType(fm, choice_form).mid_rb.Checked = True
                                              CType(fm, choice_form).Button1.PerformClick()
                                              Return True
                                          End Function)
                f.ToolStripMenuItem18.PerformClick()
            End Using
            Assert.Contains("does not exist", asked)
            ' photo_Mainpath still names the missing folder.
            Assert.Equal(ph, main_modw.photo_Mainpath)

            Directory.CreateDirectory(ph)
            write_image(Path.Combine(ph, "a.png"), 10, 10)
            File.WriteAllText(Path.Combine(ph, "notes.txt"), "x")
            ' This time the folder form, the choice form's bottom option and a Yes to every other
            ' box take the erase path.
            Using a As New DialogAnswerer(Function(fm, txt)
                                              If TypeOf fm Is photo_path_form Then
                                                  CType(fm, photo_path_form).fname_tb.Text = "photos"
                                                  CType(fm, photo_path_form).db_rb.Checked = True
                                                  CType(fm, photo_path_form).Button1.PerformClick()
                                              ElseIf TypeOf fm Is choice_form Then
                                                  CType(fm, choice_form).bot_rb.Checked = True
                                                  CType(fm, choice_form).Button1.PerformClick()
                                              Else
                                                  fm.DialogResult = DialogResult.Yes
                                              End If
                                              Return True
                                          End Function)
                f.ToolStripMenuItem18.PerformClick()
            End Using
            ' Only the PNG is deleted; notes.txt stays, and the photo count drops to zero.
            Assert.Equal({"notes.txt"}, Directory.GetFiles(ph).Select(Function(s) Path.GetFileName(s)).ToArray())
            Assert.Equal(0, main_modw.photo_countt)
        End Using
    End Sub
End Class

Imports System.Windows.Forms

Public Class StartTests
    ''' <summary>
    ''' The key name is produced at run time by dec_ts. The tests write system_work_path under it to
    ''' choose which start path Load takes, and the first test reads it back.
    ''' </summary>
    Private Shared ReadOnly PrefKey As String = dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4")

    ' Runs the program's start (Form1's Load on its default instance) with the modal boxes answered.
    Private Shared Function Start(answer As Func(Of Form, String, Boolean)) As List(Of String)
        ' Seen collects the texts of the boxes the answerer met while Load ran; Show triggers Load
        ' on the default instance.
        ignore_dsp_map_edit_list = True : grid_count = 0 : lipoo_total = 0 ' as at program start (Load runs once per process)
        Using a As New DialogAnswerer(answer)
            Global.valviza.My.MyProject.Forms.Form1.Show()
            Return a.Seen
        End Using
    End Function

    Private Shared Sub Finish(folder As String)
        ' Assigning Nothing to the default instance disposes it, so the next Start shows a new
        ' Form1 and runs Load again.
        Global.valviza.My.MyProject.Forms.Form1 = Nothing
        ignore_dsp_map_edit_list = True
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Load_without_a_work_folder_makes_one_and_starts_in_demonstration_mode()
        Dim root As String = Path.Combine(Path.GetTempPath(), "vt_start_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(root)
        ' An empty work path in the registry sends Load down the path that asks for a work folder.
        My.Computer.Registry.SetValue(PrefKey, "system_work_path", "")
        Try
            Dim seen = Start(Function(d, txt)
                                 ' The work-folder prompt gets No, and the start dialog gets
                                 ' Button4. The folder browser is given root as its selection,
                                 ' then left to the answerer's default.
                                 If txt.Contains("requires a work folder") Then d.DialogResult = DialogResult.No : Return True
                                 If TypeOf d Is start_io Then CType(d, start_io).Button4.PerformClick() : Return True
                                 If d.Text = "Browse For Folder" Then Global.valviza.My.MyProject.Forms.Form1.fbd.SelectedPath = root
                                 Return False
                             End Function)
            ' The work space is made as a named subfolder of the chosen folder, with these five
            ' folders inside, and its path is saved to the registry.
            Dim ws As String = Path.Combine(root, "BrareVia_Work_Space")
            For Each d In {"Demo_Files", "Active", "System", "CAD_Export", Path.Combine("CAD_Export", "CAD_Templates")}
                Assert.True(Directory.Exists(Path.Combine(ws, d)), d)
            Next
            Assert.Equal(ws, system_work_path)
            Assert.Equal(ws, My.Computer.Registry.GetValue(PrefKey, "system_work_path", ""))
            ' The test host holds no install folders beside it, so the copy is logged as failed and said.
            Dim log As String = File.ReadAllText(Path.Combine(ws, "System", "log.axr"))
            Assert.Contains("Setup workfolder", log)
            Assert.Contains("FAIL on copy SYSFILES", log)
            Assert.Contains(seen, Function(s) s.Contains("Installation file(s) have failed"))
            Assert.Contains(seen, Function(s) s.Contains("DEMONSTRATION MODE"))
            ' Nothing unlocks the program, so kate_unlokk stays False.
            Assert.False(Global.valviza.My.MyProject.Forms.Form1.kate_unlokk)
        Finally
            Finish(root)
        End Try
    End Sub

    <Fact>
    Public Sub Open_demonstration_file_from_the_start_dialog_loads_the_records_and_the_map()
        ' Here the work folder already exists, with the demo files copied from the RSCFILES folder
        ' beside the test assembly, and the registry points at it.
        Dim ws As String = Path.Combine(Path.GetTempPath(), "vt_start_" & Guid.NewGuid().ToString("N"))
        For Each d In {"Active", "System"}
            Directory.CreateDirectory(Path.Combine(ws, d))
        Next
        My.Computer.FileSystem.CopyDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RSCFILES"), Path.Combine(ws, "Demo_Files"))
        My.Computer.Registry.SetValue(PrefKey, "system_work_path", ws)
        Try
            Start(Function(d, txt)
                      ' Button2 on the start dialog opens the demonstration file.
                      If TypeOf d Is start_io Then CType(d, start_io).Button2.PerformClick() : Return True
                      Return False
                  End Function)
            ' The demo holds six records, and the first has T1 in its Tree No field.
            Assert.Equal(6, data_count)
            Assert.Contains("Tree No#T1~", data(0))
            Assert.Equal(5, lipoo_total)
            ' The demo's map file is found beside its database in Demo_Files.
            Assert.Equal(ws & "\Demo_Files\BS5837_Tree_Survey_Database_map.axm", dbase_map_pathh)
            ' The demo never becomes the live database, and each record's position is drawn on the map.
            Assert.Equal("", database_LIVE_Npath)
            Assert.Equal(6, drawstak_count)
            ' Closing the window asks first: No keeps it open, Yes closes it.
            Dim f As Form1 = Global.valviza.My.MyProject.Forms.Form1
            ' The answers are No, then Yes. The first Close is refused and the form stays visible;
            ' the second closes it. Each time, a box whose text mentions Close is seen.
            For Each answer In {DialogResult.No, DialogResult.Yes}
                Dim r As DialogResult = answer
                Using a As New DialogAnswerer(Function(d, txt)
                                                  d.DialogResult = r
                                                  Return True
                                              End Function)
                    f.Close()
                    Assert.Contains(a.Seen, Function(s) s.Contains("Close"))
                End Using
                Assert.Equal(answer = DialogResult.No, f.Visible)
            Next
        Finally
            Finish(ws)
        End Try
    End Sub
End Class

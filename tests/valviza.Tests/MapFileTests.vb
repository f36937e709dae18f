''' <summary>
''' Writes a temporary map file of three header lines followed by "@"-prefixed records, loads it
''' through Form1.load_true_maparr (which returns 1), and checks the shared main_modw state the load
''' fills: one layer "Walls", one entity, a two-entry stack whose column 1 holds 30 and -40, and a
''' right extent of 200.
''' </summary>
Public Class MapFileTests
    <Fact>
    Public Sub Load_true_maparr_reads_layers_entities_and_points()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_map_" & Guid.NewGuid().ToString("N") & ".axm")
        File.WriteAllLines(path, {"AXdmp_901_Z012", "res", "res",
            "@510", "@6200", "@7-50", "@880", "@Q1", "@UFalse",
            "@OWalls", "@M0", "@R1", "@S-65536", "@PTrue",
            "@A1", "@B0", "@C0", "@D-1", "@XX",
            "@F10.5", "@G20.25", "@F30", "@G-40"})
        Using f As New Form1
            Assert.Equal(1S, f.load_true_maparr(path))
        End Using
        Assert.Equal(1, main_modw.total_nlayers)
        Assert.Equal("Walls", main_modw.nlayers(0))
        Assert.Equal(1, main_modw.lipoo_total)
        Assert.Equal(2, main_modw.lipod_xy_stak_totall)
        Assert.Equal(30.0, main_modw.lipod_xy_stak(0, 1))
        Assert.Equal(-40.0, main_modw.lipod_xy_stak(1, 1))
        Assert.Equal(200.0, main_modw.dxf_map_x2)
        File.Delete(path)
    End Sub
End Class

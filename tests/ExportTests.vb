''' <summary>
''' Checks both force exports. The semicolon file has a header and 10 pile rows, then a second
''' header and another 10 rows, so pile 9 of load 1 is row 11 + 9 = 20. The CSV has a header plus
''' one row per pile and load pair (3 × 2), all with the same number of fields. Its header ends in
''' z9, and the first data row ends in the zmax passed in, 8.
''' </summary>
Public Class ExportTests
    <Fact>
    Sub Palkrafter_TillSkv()
        Ny()
        Meny("mnuTestdata")
        Dim path As String = IO.Path.GetTempFileName
        caeApp.Construction.WritePalkrafter2Skv(path)
        Dim rader() As String = IO.File.ReadAllLines(path)
        Assert.Equal(1 + 10 + 1 + 10, rader.Length)
        Assert.Equal("4;" & (0.47).ToString("0.00") & ";" & (-0.9).ToString("0.00"), rader(4))
        Assert.Equal("Påle/Last nr;1;", rader(11))
        Assert.Equal("9;" & caeApp.Construction.PalKrafter.GetFz(9, 1).ToString("0") & ";", rader(20))
    End Sub

    <Fact>
    Sub Export_TillCsv()
        Ny()
        Oppna(Grupp("N", {"-1 0 0 4", "1 0 180 4", "0 1 0 0"}, {"0 0 600 0 0 0", "20 0 300 0 0 0"}) & vbLf &
              "ePale_palar_lengd;1;0;6.5")
        Dim path As String = IO.Path.GetTempFileName
        caeApp.Construction.Export2csv(path, 8)
        Dim rader()() As String = IO.File.ReadAllLines(path).Select(Function(r) r.Split(";"c)).ToArray
        Assert.Equal(1 + 3 * 2, rader.Length)
        Assert.All(rader, Sub(r) Assert.Equal(rader(0).Length, r.Length))
        Dim rad As String() = rader.Single(Function(r) r(0) = "2" AndAlso r(1) = "2")
        Assert.Equal(caeApp.Construction.PalKrafter.GetFz(2, 2).ToString, rad(Array.IndexOf(rader(0), "N")))
        Dim x As Integer = Array.IndexOf(rader(0), "x7")
        Assert.Equal(-0.5, CDbl(rad(x)), 4)
        Assert.Equal({"0", "6"}, rad.Skip(x + 1).Take(2))
        Assert.Equal({"", "", ""}, rad.Skip(x + 3).Take(3))
        Assert.Equal("z9", rader(0).Last)
        Assert.Equal("8", rader(1).Last)
    End Sub
End Class

''' <summary>
''' Checks that input reaches both the store and the model. The test data gives 10 piles, one type
''' and one load. A modified model is written with SetIndataParamAll, saved, and read back into a
''' fresh state with every edited value intact. A hand-written file with a second type is opened and
''' solved. A misspelled key or a row with too few fields makes Load throw.
''' </summary>
Public Class IndataTests
    <Fact>
    Sub Testdata_LaddasTillModellOchIndata()
        Ny()
        Meny("mnuTestdata")
        Assert.Equal(10, clsPalFile.List.Count)
        Assert.Equal(1, clsPalDataFile.List.Count)
        Assert.Equal(1940.0!, clsLasterFile.List(0).NEdz.num)
        Assert.Equal(10.0!, caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_palar_antal, 0, 0))
        ' Rows in the store are 0-based, so row 8 is pile 9.
        Assert.Equal(-1.42!, caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_palar_x, 8, 0))
        Assert.Equal(1.82!, caeApp.Construction.x_vanster.num, 4)
        Assert.True(caeApp.Construction.MaxMinCalculated)
    End Sub

    <Fact>
    Sub SparaSom_OppnasIgenLika()
        Ny()
        Meny("mnuTestdata")
        ' List(2) is pile 3; its own length must survive the round trip.
        clsPalFile.List(2).Length.num = 7.5
        clsPalDataFile.List(0).Insp.Value = True
        clsLasterFile.List.Add(New clsLast)
        clsLasterFile.List(1).MEdx.num = -12.5
        Dim LkB As New clsLoadComb
        LkB.LoadFaktors.Add(0, New clsCombFakt With {.num = 1.35})
        ' The second factor is keyed by load type 1; the assertion reads it back by that key.
        LkB.LoadFaktors.Add(CType(1, clsLoadType.enumStandard), New clsCombFakt With {.num = 1.5})
        clsLoadCombFile.list.Add(LkB)
        caeApp.Construction.IndataModifierad = enumPalGruppData.eLastkombination
        caeApp.Construction.SetIndataParamAll()
        Dim path As String = IO.Path.GetTempFileName
        caeApp.InputParam.Save(path)

        ' A new state between save and load, so every value checked comes only from the file.
        Ny()
        caeApp.InputParam.Load(path)
        caeApp.Construction.GetIndataParam()
        Assert.Equal(10, clsPalFile.List.Count)
        Assert.Equal(7.5!, clsPalFile.List(2).Length.num)
        Assert.Equal(0.64!, clsPalFile.List(2).ycrd.num)
        Assert.Equal(3.85!, clsPalFile.List(7).Lutning.num)
        Assert.Equal(180.0!, clsPalFile.List(7).Alpha.num)
        Assert.True(clsPalDataFile.List(0).Insp.Value)
        Assert.Equal("K", clsPalDataFile.List(0).GrTyp.Value)
        Assert.Equal(0.27!, clsPalDataFile.List(0).BY.num)
        Assert.Equal(-12.5!, clsLasterFile.List(1).MEdx.num)
        Assert.Equal(1.5!, clsLoadCombFile.list(0).LoadFaktors(CType(1, clsLoadType.enumStandard)).num)
    End Sub

    <Fact>
    Sub HandskrivenFil_OppnasOchBeraknas()
        Ny()
        ' The repeated count line of 2 must take effect, as the assertion on two types shows; the
        ' last line puts pile 3 (row 2) on type 1.
        Oppna(Grupp("N", {"-1 -0.5 0 4", "1 -0.5 180 4", "0 1 0 0"}, {"0 0 600 0 0 0", "20 0 300 0 0 0"}) & vbLf &
              "ePale_paldata_antal;0;0;2" & vbLf & "ePale_paldata_typ;1;0;C" & vbLf & "ePale_paldata_grtyp;1;0;F" & vbLf &
              "ePale_paldata_em;1;0;200" & vbLf & "ePale_paldata_gm;1;0;80" & vbLf & "ePale_paldata_bx;1;0;0.2" & vbLf &
              "ePale_paldata_lengd;1;0;12" & vbLf & "ePale_paldata_nh;1;0;5" & vbLf & "ePale_palar_typ;2;0;1")
        Assert.Equal(2, clsPalDataFile.List.Count)
        Assert.Equal(PalTyper.Cirkular, clsPalDataFile.List(1).GetTyp)
        Assert.Equal(2, clsLasterFile.List.Count)
        ' Oppna runs no Calc, so these forces must come from reading the input.
        Assert.True(caeApp.Construction.PalKrafter.GetFz(3, 2) > 0)
        Assert.Equal(-1.4!, caeApp.Construction.xmin, 4)

        Dim path As String = IO.Path.GetTempFileName
        ' An unknown key gives ArgumentException, and a row with three fields instead of four
        ' gives FormatException.
        IO.File.WriteAllText(path, "ePale_palar_antl;0;0;2")
        Assert.Throws(Of ArgumentException)(Sub() caeApp.InputParam.Load(path))
        IO.File.WriteAllText(path, "ePale_palar_antal;0;2")
        Assert.Throws(Of FormatException)(Sub() caeApp.InputParam.Load(path))
    End Sub
End Class

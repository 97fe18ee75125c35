''' <summary>
''' Checks the solved pile forces against statics: Summa carries each pile's six forces back to the
''' group origin, and Jamvikt requires the chosen sums to match the load's columns within 0.5. The
''' cases use the built-in test data and small groups built by Grupp, plus one direct call of LES.
''' </summary>
Public Class BerakningTests
    ''' <summary>
    ''' The pile forces of load n carried back to the group origin: the sum over piles of EQ * FQ.
    ''' </summary>
    Private Function Summa(ByVal n As Integer) As Double()
        Dim c As clsEc701 = caeApp.Construction
        Dim s(6) As Double
        Dim CQ(6, 6), AQ(6, 6), EQ(6, 6), FQ(6) As Single
        For Each pale As clsPale In clsPalFile.List
            ' CQ follows from the type's Insp flag and the head position, and AQ from the batter
            ' and direction; EQ, formed by MATGGR from the two, carries the pile's forces to the
            ' origin.
            c.GENCQ(clsPalDataFile.List(CInt(pale.Key.num)).Insp.lValue, pale.xcrd.num, pale.ycrd.num, pale.zcrd.num, CQ)
            c.GENAQ(pale.Lutning.num, pale.Alpha.num, AQ)
            c.MATGGR(6, 6, 6, CQ, AQ, EQ)
            ' PalKrafter counts piles from 1, hence Id + 1.
            c.PalKrafter.Load(pale.Id + 1, n, FQ)
            For i As Integer = 1 To 6
                For j As Integer = 1 To 6
                    s(i) += EQ(i, j) * FQ(j)
                Next
            Next
        Next
        Return s
    End Function
    Private Sub Jamvikt(ByVal n As Integer, ByVal dofs() As Integer)
        Dim last As clsLast = clsLasterFile.List(n - 1)
        Dim s() As Double = Summa(n)
        For Each i As Integer In dofs
            Assert.InRange(s(i), last.Kolumner()(i - 1).num - 0.5, last.Kolumner()(i - 1).num + 0.5)
        Next
    End Sub

    <Fact>
    Sub Testdata_BeraknaGerJamvikt()
        Ny()
        Meny("mnuTestdata")
        Meny("mnuBerakna")
        Jamvikt(1, {1, 2, 3, 4, 5, 6})
        Assert.NotEqual(0, caeApp.Construction.PalKrafter.GetFz(1, 1))
    End Sub

    <Fact>
    Sub SymmetriskGrupp_CentriskLast_LikaDelar()
        Ny()
        ' Four vertical piles at (±1, ±1) under a centric 400, so by symmetry each takes 400 / 4 =
        ' 100.
        Oppna(Grupp("N", {"-1 -1 0 0", "1 -1 0 0", "-1 1 0 0", "1 1 0 0"}, {"0 0 400 0 0 0"}))
        For pale As Integer = 1 To 4
            Assert.InRange(caeApp.Construction.PalKrafter.GetFz(pale, 1), 99.9, 100.1)
        Next
        Jamvikt(1, {1, 2, 3, 4, 5, 6})
    End Sub

    <Fact>
    Sub PlanGrupp_LosesIPlanet()
        Ny()
        ' Plan mode J with every head at y = 0: group displacement elements 2, 4 and 6 must be
        ' exactly 0, so only 1, 3 and 5 are balanced.
        Oppna(Grupp("J", {"-1 0 0 4", "0 0 0 0", "1 0 180 4"}, {"50 30 600 0 80 0"}))
        Dim u(6) As Single
        caeApp.Construction.PalGruppDeformationer.Load(1, u)
        Assert.Equal(New Single() {0, 0, 0}, {u(2), u(4), u(6)})
        Assert.NotEqual(0, u(1))
        Jamvikt(1, {1, 3, 5})
    End Sub

    <Fact>
    Sub LES_NollstyvDofFarNoll()
        Dim GT(6, 6), F(6, 800), X(6, 800) As Double
        ' DOFs 2, 4 and 6 have no stiffness. Solving 2x1 + x5 = 3 and x1 + 5x5 = 6 gives x1 = x5 =
        ' 1, and 4x3 = 8 gives x3 = 2. The load 7 on DOF 2 must yield 0, and GT(1,1) must stay 2.
        GT(1, 1) = 2 : GT(3, 3) = 4 : GT(5, 5) = 5 : GT(1, 5) = 1 : GT(5, 1) = 1
        F(1, 1) = 3 : F(3, 1) = 8 : F(5, 1) = 6 : F(2, 1) = 7
        caeApp.Construction.LES(6, 1, GT, F, X)
        Assert.Equal(New Double() {1, 0, 2, 0, 1, 0}, {X(1, 1), X(2, 1), X(3, 1), X(4, 1), X(5, 1), X(6, 1)})
        Assert.Equal(2.0, GT(1, 1))
    End Sub

    <Fact>
    Sub Snedpale_TrycksNarLastenPekarMotFoten()
        Ny()
        ' Two opposed 3:1 batter pairs under Px = 100: pile 1 (alpha 0) must be compressed, and
        ' pile 2 (alpha 180) must carry the same force with opposite sign.
        Oppna(Grupp("N", {"-1 0 0 3", "1 0 180 3", "0 1 90 3", "0 -1 270 3"}, {"100 0 0 0 0 0"}))
        Dim n1 As Single = caeApp.Construction.PalKrafter.GetFz(1, 1)
        Dim n2 As Single = caeApp.Construction.PalKrafter.GetFz(2, 1)
        Assert.True(n1 > 1, "lutar mot +x: tryck")
        Assert.InRange(n2, -n1 - 0.01, -n1 + 0.01)
    End Sub
End Class

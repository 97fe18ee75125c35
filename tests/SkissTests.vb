''' <summary>
''' Draws the plan onto a 400 × 300 bitmap so DrawObjects holds one entry per pile, in pile order.
''' Hovering 3 px inside pile 3's start gives that pile's tooltip text, and an empty point gives
''' Nothing.
''' </summary>
Public Class SkissTests
    <Fact>
    Sub Skiss_MusOverPaleVisarDessData()
        Ny()
        Meny("mnuTestdata")
        Using bild As New Drawing.Bitmap(400, 300), g As Drawing.Graphics = Drawing.Graphics.FromImage(bild)
            caeApp.Construction.PalPlanSkiss.Rita(g, bild.Size)
        End Using
        Dim objekt As List(Of clsDrawObject) = caeApp.Construction.PalPlanSkiss.DrawObjects
        Assert.Equal(10, objekt.Count)
        Dim p3 As clsDrawObject = objekt(2)
        Dim p9 As clsDrawObject = objekt(8)
        Assert.True(p3.lxstart > p9.lxstart AndAlso p3.lzstart > objekt(0).lzstart)
        Assert.Equal("Påle=3 Alpha=0 Insp=N Bx=270 By=270 L=" & (10.0).ToString("##0.00") & " Lf=" & (0.0).ToString("##0.00"),
                     caeApp.Construction.MouseMove(p3.lxstart + 3, p3.lzstart + 3, objekt))
        Assert.Null(caeApp.Construction.MouseMove(200, 150, objekt))
    End Sub
End Class

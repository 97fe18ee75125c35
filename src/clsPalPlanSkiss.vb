''' <summary>
''' Draws the plan: the slab, and each pile as a mark at its head with a line in its batter
''' direction, coloured by its force from green (0) to red (10), or blue when in tension. With
''' VisaPalavstand it adds the minimum pile distance as a circle and the edge distance as a line.
''' </summary>
Public Class clsPalPlanSkiss
    Public DrawObjects As New List(Of clsDrawObject)
    Private Const R = 5

    Public Sub Rita(ByVal g As Graphics, ByVal size As Size)
        Dim c As clsEc701 = caeApp.Construction
        Dim gr As clsGraphics = c.Graphics
        DrawObjects.Clear()
        If Not gr.Init(c.xmin, c.xmax, c.ymin, c.ymax, size) Then Exit Sub

        g.DrawRectangle(Pens.Black, gr.ix(c.xmin), gr.iy(c.ymin), gr.il(c.xmax - c.xmin), gr.il(c.ymax - c.ymin))
        If c.VisaPalavstand.Value Then
            Dim k As Single = c.KantAvstand.num
            Using p As New Pen(Color.Gray) With {.DashStyle = Drawing2D.DashStyle.Dash}
                g.DrawRectangle(p, gr.ix(c.xmin + k), gr.iy(c.ymin + k), gr.il(c.xmax - c.xmin - 2 * k), gr.il(c.ymax - c.ymin - 2 * k))
            End Using
        End If

        For Each pale As clsPale In clsPalFile.List
            Dim px As Single = gr.ix(pale.xcrd.num), py As Single = gr.iy(pale.ycrd.num)
            Dim farg As Color = Color.Black
            If c.MaxMinCalculated Then
                If c.Dragen(pale.Id) Then
                    farg = Color.FromArgb(0, 0, 255 - 15 * c.MinKraftFarg(pale.Id))
                Else
                    farg = Color.FromArgb(25 * c.MaxKraftFarg(pale.Id), 250 - 25 * c.MaxKraftFarg(pale.Id), 0)
                End If
            End If
            Using p As New Pen(farg, 2)
                g.DrawEllipse(p, px - R, py - R, 2 * R, 2 * R)
                If pale.Lutning.num <> 0 Then
                    Dim a As Double = pale.Alpha.num * Math.PI / 180
                    g.DrawLine(p, px, py, CSng(px + 3 * R * Math.Cos(a)), CSng(py + 3 * R * Math.Sin(a)))
                End If
            End Using
            If c.VisaPalavstand.Value Then
                Dim d As Single = gr.il(c.PalAvstand.num)
                g.DrawEllipse(Pens.LightGray, px - d / 2, py - d / 2, d, d)
            End If
            DrawObjects.Add(New clsDrawObject With {.lxstart = px - R, .lzstart = py - R, .Width = 2 * R, .Height = 2 * R,
                                                    .bGeometri = True, .Id = pale.Id})
        Next
    End Sub
End Class

''' <summary>
''' Maps plan coordinates (m) to pixels so that xmin..xmax, ymin..ymax fits a panel with a margin;
''' y grows downwards on screen as in the plan.
''' </summary>
Public Class clsGraphics
    Private m_Skala, m_x0, m_y0 As Single

    ''' <summary>
    ''' False when the area has no extent, and nothing can be drawn.
    ''' </summary>
    Public Function Init(ByVal xmin As Single, ByVal xmax As Single, ByVal ymin As Single, ByVal ymax As Single, ByVal size As Size) As Boolean
        Const MARGINAL = 20
        If xmax <= xmin OrElse ymax <= ymin Then Return False
        m_Skala = Math.Min((size.Width - 2 * MARGINAL) / (xmax - xmin), (size.Height - 2 * MARGINAL) / (ymax - ymin))
        m_x0 = (size.Width - m_Skala * (xmax - xmin)) / 2 - m_Skala * xmin
        m_y0 = (size.Height - m_Skala * (ymax - ymin)) / 2 - m_Skala * ymin
        Return m_Skala > 0
    End Function
    Public Function ix(ByVal x As Single) As Single
        Return m_x0 + m_Skala * x
    End Function
    Public Function iy(ByVal y As Single) As Single
        Return m_y0 + m_Skala * y
    End Function
    ''' <summary>
    ''' A length in the plan, in pixels.
    ''' </summary>
    Public Function il(ByVal l As Single) As Single
        Return m_Skala * l
    End Function
End Class

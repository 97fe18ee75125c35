''' <summary>
''' Builds the CSV export: one semicolon row per pile and load with the pile, its type data, MAXVM's
''' eight values, its six displacements and points (x;y;z) on its axis, one a metre in depth from
''' its head down to zmax or the toe.
''' </summary>
Public Class clsPalExport
    Public LastId As Integer
    Private m_Antalkrd As Integer
    Private m_zmax As Single
    Private m_Pale, m_Typ, m_Krafter, m_Deformationer, m_Krd As New List(Of String)

    Private Shared Function Tal(ByVal value As Single) As String
        Return value.ToString
    End Function
    ''' <summary>
    ''' The number of axis points in every row, counted on the longest pile (lengd, at least the
    ''' type's) so that the header fits each row.
    ''' </summary>
    Public Sub SetAntalkrd(ByVal TypData As clsPalTypData, ByVal lengd As Single, ByVal zmax As Single)
        m_zmax = zmax
        m_Antalkrd = CInt(Math.Floor(Math.Min(Math.Max(lengd, TypData.lengd), zmax))) + 1
    End Sub
    Public Function MkCsvHead() As String
        Dim head As String = "Påle;Last;Alpha;x;y;z;Lutning;Längd;Typ;Insp;E kPa;G kPa;Area m2;I m4;Kv m4;bx;by;GrTyp;nh kN/m3;kd kPa;Längd typ;" &
            "Vx;Vy;Vmax;N;Mx;My;Mmax;T;ux;uy;uz;rx;ry;rz"
        For i As Integer = 1 To m_Antalkrd
            head &= ";x" & i & ";y" & i & ";z" & i
        Next
        Return head
    End Function
    ''' <summary>
    ''' Keeps the pile's data and its axis points, on the pile axis as GENAQ turns it; points below
    ''' the toe are left empty.
    ''' </summary>
    Public Sub SetPale(ByVal id As Integer, ByVal alpha As Single, ByVal x As Single, ByVal y As Single, ByVal z As Single,
                       ByVal lutning As Single, ByVal length As Single)
        Dim AQ(6, 6) As Single
        caeApp.Construction.GENAQ(lutning, alpha, AQ)
        m_Pale = New List(Of String) From {Tal(id), LastId.ToString, Tal(alpha), Tal(x), Tal(y), Tal(z), Tal(lutning), Tal(length)}
        m_Krd = New List(Of String)
        For d As Integer = 0 To m_Antalkrd - 1
            ' AQ(1 to 3, 3) is the pile axis in the group axes, so depth d lies d / AQ(3, 3) along it.
            If d <= Math.Min(m_zmax, length * AQ(3, 3)) Then
                m_Krd.AddRange({Tal(x + d * AQ(1, 3) / AQ(3, 3)), Tal(y + d * AQ(2, 3) / AQ(3, 3)), Tal(z + d)})
            Else
                m_Krd.AddRange({"", "", ""})
            End If
        Next
    End Sub
    Public Sub SetPaltypData(ByVal TypData As clsPalTypData)
        With TypData
            m_Typ = New List(Of String) From {.Typ.ToString, If(.isInspand, "J", "N"), Tal(.Em_kPa), Tal(.Gm_kPa), Tal(.Area_m2),
                Tal(.Ix_m4), Tal(.Kv_m4), Tal(.BX), Tal(.BY), .Grtyp, Tal(.Nh_kNm3), Tal(.kd), Tal(.lengd)}
        End With
    End Sub
    ''' <summary>
    ''' MAXVM's eight values, elements 1 to 8.
    ''' </summary>
    Public Sub SetKrafter(ByVal dm() As Single)
        m_Krafter = dm.Skip(1).Take(8).Select(AddressOf Tal).ToList
    End Sub
    Public Sub SetDeformationer(ByVal lp() As Single)
        m_Deformationer = lp.Skip(1).Take(6).Select(AddressOf Tal).ToList
    End Sub
    Public Function MkCsv() As String
        Return String.Join(";", m_Pale.Concat(m_Typ).Concat(m_Krafter).Concat(m_Deformationer).Concat(m_Krd))
    End Function
End Class

''' <summary>
''' One result row: Vx, Vy, Vmax, N, Mx, My, Minsp, Mmax, z and T (elements 1 to 10), where z is
''' the depth of Mmax.
''' </summary>
Public Class clsPalRes
    Private Const MMAX = 8, Z = 9
    ' Widths and decimals put each value under its heading in the force reports.
    Private Shared ReadOnly Bredd() As Integer = {0, 6, 6, 7, 5, 8, 6, 7, 5, 6, 6}
    Private Shared ReadOnly Decimaler() As Integer = {0, 1, 1, 1, 0, 1, 1, 1, 1, 2, 1}
    Private v(10) As Single
    Private m_Lengd As Single

    ''' <summary>
    ''' The pile's own length, else its type's; z is at most this.
    ''' </summary>
    Public Sub SetLengd(ByVal TypData As clsPalTypData, ByVal length As Single)
        m_Lengd = If(clsPale.IsLengdDefined(length), length, TypData.lengd)
    End Sub
    ''' <summary>
    ''' Fills the row from one pile's six head forces through MAXVM. Mmax lies at the head of a
    ''' fixed pile, else at 0.72 Li ("F") or pi/4 Le ("K") below it, the depths of MAXVM's factors
    ''' 0.43 and 0.32.
    ''' </summary>
    Public Sub calcmaxmin(ByVal TypData As clsPalTypData, ByVal fms() As Single)
        Dim fm(8) As Single
        caeApp.Construction.MAXVM(TypData, fms, fm)
        v(1) = fm(1)
        v(2) = fm(2)
        v(3) = fm(3)
        v(4) = fm(4)
        v(5) = fm(5)
        v(6) = fm(6)
        v(7) = CSng(Math.Sqrt(fm(5) ^ 2 + fm(6) ^ 2))
        v(MMAX) = fm(7)
        v(10) = fm(8)
        v(Z) = 0
        If Not TypData.isInspand Then
            If TypData.Grtyp = "F" Then v(Z) = 0.72! * TypData.Li
            If TypData.Grtyp = "K" Then v(Z) = CSng(Math.PI / 4 * TypData.Le)
        End If
        v(Z) = Math.Min(v(Z), m_Lengd)
    End Sub
    ''' <summary>
    ''' Adds f times each column of other; z follows the larger Mmax.
    ''' </summary>
    Public Sub Add(ByVal other As clsPalRes, ByVal f As Single)
        Dim zNy As Single = If(Math.Abs(f * other.v(MMAX)) > Math.Abs(v(MMAX)), other.v(Z), v(Z))
        For k As Integer = 1 To 10
            v(k) += f * other.v(k)
        Next
        v(Z) = zNy
    End Sub
    Public Sub AddInit(ByVal other As clsPalRes, ByVal f As Single)
        Array.Clear(v, 0, v.Length)
        Add(other, f)
    End Sub
    Public Sub SetMin(ByVal other As clsPalRes)
        For k As Integer = 1 To 10
            v(k) = Math.Min(v(k), other.v(k))
        Next
    End Sub
    Public Sub SetMax(ByVal other As clsPalRes)
        For k As Integer = 1 To 10
            v(k) = Math.Max(v(k), other.v(k))
        Next
    End Sub
    Public Function GetResult() As String
        Dim row As String = ""
        For k As Integer = 1 To 10
            row &= caeApp.Doc.Format_Flyttal(v(k), Bredd(k), Decimaler(k))
        Next
        Return row
    End Function
End Class

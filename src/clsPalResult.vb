''' <summary>
''' Six values (elements 1 to 6) for each pile and load, both 1-based.
''' </summary>
Public Class clsPalResult
    Private m_Values As New Dictionary(Of Tuple(Of Integer, Integer), Single())

    Public Sub Clear()
        m_Values.Clear()
    End Sub
    Public Sub Save(ByVal iPale As Integer, ByVal iLast As Integer, ByVal v() As Single)
        Dim copy(6) As Single
        Array.Copy(v, 1, copy, 1, 6)
        m_Values(Tuple.Create(iPale, iLast)) = copy
    End Sub
    ''' <summary>
    ''' Copies elements 1 to 6 into v; a pile or load not saved gives zeros.
    ''' </summary>
    Public Sub Load(ByVal iPale As Integer, ByVal iLast As Integer, ByVal v() As Single)
        Dim saved() As Single = Nothing
        If Not m_Values.TryGetValue(Tuple.Create(iPale, iLast), saved) Then saved = New Single(6) {}
        Array.Copy(saved, 1, v, 1, 6)
    End Sub
    ''' <summary>
    ''' The axial force, element 3.
    ''' </summary>
    Public Function GetFz(ByVal iPale As Integer, ByVal iLast As Integer) As Single
        Dim v(6) As Single
        Load(iPale, iLast, v)
        Return v(3)
    End Function
End Class

''' <summary>
''' The displacements of the whole group, per load.
''' </summary>
Public Class clsPalGruppDeformationer
    Inherits clsPalResult

    Public Overloads Sub Save(ByVal iLast As Integer, ByVal v() As Single)
        Save(0, iLast, v)
    End Sub
    Public Overloads Sub Load(ByVal iLast As Integer, ByVal v() As Single)
        Load(0, iLast, v)
    End Sub
End Class

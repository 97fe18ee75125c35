Imports System.Globalization

''' <summary>
''' The input store: every input value under its name and position (i, j). It is saved as a text
''' file, one value a line as name;i;j;value, with numbers in invariant culture.
''' </summary>
Public Class clsIndataParam
    Private m_Param As New Dictionary(Of String, String)

    Private Shared Function Nyckel(ByVal id As enumInPar, ByVal i As Integer, ByVal j As Integer) As String
        Return id.ToString & ";" & i.ToString & ";" & j.ToString
    End Function

    Public Sub SetIndataParamText(ByVal id As enumInPar, ByVal value As String, ByVal i As Integer, ByVal j As Integer)
        m_Param(Nyckel(id, i, j)) = value
    End Sub
    Public Sub SetIndataParamSingle(ByVal id As enumInPar, ByVal value As Single, ByVal i As Integer, ByVal j As Integer)
        SetIndataParamText(id, value.ToString(CultureInfo.InvariantCulture), i, j)
    End Sub
    Public Function GetIndataParamText(ByVal id As enumInPar, ByVal i As Integer, ByVal j As Integer) As String
        Dim value As String = Nothing
        If m_Param.TryGetValue(Nyckel(id, i, j), value) Then Return value
        Return ""
    End Function
    Public Function GetIndataParamSingle(ByVal id As enumInPar, ByVal i As Integer, ByVal j As Integer) As Single
        Dim value As String = GetIndataParamText(id, i, j)
        If value = "" Then Return 0
        Return Single.Parse(value, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Writes a table: its count under antal, then each row's columns, one id for each column.
    ''' </summary>
    Public Sub SetIndataParamTabell(Of T)(ByVal antal As enumInPar, ByVal id() As enumInPar, ByVal rows As List(Of T),
                                          ByVal kolumner As Func(Of T, clsFlyttal()))
        SetIndataParamSingle(antal, rows.Count, 0, 0)
        For i As Integer = 0 To rows.Count - 1
            Dim values() As clsFlyttal = kolumner(rows(i))
            For k As Integer = 0 To id.Length - 1
                SetIndataParamSingle(id(k), values(k).num, i, 0)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Reads a table written by SetIndataParamTabell into new rows.
    ''' </summary>
    Public Function GetIndataParamTabell(Of T As New)(ByVal antal As enumInPar, ByVal id() As enumInPar,
                                                      ByVal kolumner As Func(Of T, clsFlyttal())) As List(Of T)
        Dim rows As New List(Of T)
        For i As Integer = 0 To CInt(GetIndataParamSingle(antal, 0, 0)) - 1
            Dim row As New T
            Dim values() As clsFlyttal = kolumner(row)
            For k As Integer = 0 To id.Length - 1
                values(k).num = GetIndataParamSingle(id(k), i, 0)
            Next
            rows.Add(row)
        Next
        Return rows
    End Function

    Public Sub Clear()
        m_Param.Clear()
    End Sub
    ''' <summary>
    ''' Replaces the store with the file's lines; empty lines are skipped, and an unknown name or a
    ''' line without four fields stops the load with an error.
    ''' </summary>
    Public Sub Load(ByVal path As String)
        Clear()
        For Each line As String In IO.File.ReadAllLines(path)
            If line.Trim = "" Then Continue For
            Dim f() As String = line.Split(New Char() {";"c}, 4)
            If f.Length < 4 Then Throw New FormatException("Rad utan fyra fält: " & line)
            Dim id As enumInPar = CType([Enum].Parse(GetType(enumInPar), f(0).Trim), enumInPar)
            SetIndataParamText(id, f(3).Trim, Integer.Parse(f(1)), Integer.Parse(f(2)))
        Next
    End Sub
    Public Sub Save(ByVal path As String)
        Dim rows As New List(Of String)
        For Each p As KeyValuePair(Of String, String) In m_Param
            rows.Add(p.Key & ";" & p.Value)
        Next
        IO.File.WriteAllLines(path, rows)
    End Sub
End Class

''' <summary>
''' A pile: its type (Key, 0-based), batter direction Alpha (degrees), head position, batter
''' (n in n:1) and its own length (0 takes the type's).
''' </summary>
Public Class clsPale
    Public Key As New clsFlyttal(0, 999, "0")
    Public Alpha As New clsFlyttal(0, 360, "0")
    Public xcrd As New clsFlyttal(-9999.9, 9999.9, "0.00")
    Public ycrd As New clsFlyttal(-9999.9, 9999.9, "0.00")
    Public zcrd As New clsFlyttal(-9999.9, 9999.9, "0.00")
    Public Lutning As New clsFlyttal(0, 999.9, "0.00")
    Public Length As New clsFlyttal(0, 999.9, "0.00")
    Public Id As Integer

    Function IsLengdDefined() As Boolean
        Return IsLengdDefined(Length.num)
    End Function
    ''' <summary>
    ''' Shared so that a bare Single can be tested by the same rule. Any value above zero counts as
    ''' set, and zero or a negative value does not.
    ''' </summary>
    Shared Function IsLengdDefined(ByVal length As Single) As Boolean
        Return length > 0
    End Function
    ''' <summary>
    ''' The order of these columns must match the Id array in clsPalFile, because the input store
    ''' pairs each column with its parameter by position.
    ''' </summary>
    Function Kolumner() As clsFlyttal()
        Return New clsFlyttal() {Key, Alpha, xcrd, ycrd, zcrd, Lutning, Length}
    End Function
End Class

Public Class clsPalFile
    Public Shared List As New List(Of clsPale)
    Private Shared ReadOnly Id() As enumInPar = {enumInPar.ePale_palar_typ, enumInPar.ePale_palar_alpha, enumInPar.ePale_palar_x,
        enumInPar.ePale_palar_y, enumInPar.ePale_palar_z, enumInPar.ePale_palar_lutning, enumInPar.ePale_palar_lengd}

    Public Sub Initialize()
        List.Clear()
    End Sub
    Public Sub Add(ByVal pale As clsPale)
        ' Id equals the pile's index in List, which holds while piles are only appended after a
        ' Clear.
        pale.Id = List.Count
        List.Add(pale)
    End Sub
    Public Sub SetIndataParam()
        caeApp.InputParam.SetIndataParamTabell(enumInPar.ePale_palar_antal, Id, List, Function(pale) pale.Kolumner)
    End Sub
    Public Sub GetIndataParam()
        ' Clearing first restarts the Ids at 0 and stops piles that are read again from being
        ' doubled.
        List.Clear()
        For Each pale As clsPale In caeApp.InputParam.GetIndataParamTabell(Of clsPale)(enumInPar.ePale_palar_antal, Id, Function(p) p.Kolumner)
            Add(pale)
        Next
    End Sub
End Class

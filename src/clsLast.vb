''' <summary>
''' A load at the group origin: forces in kN, moments in kNm.
''' </summary>
Public Class clsLast
    ''' <summary>
    ''' Each force and moment is bounded to ±999999 and shown with one decimal.
    ''' </summary>
    Public NEdx As New clsFlyttal(-999999, 999999, "0.0")
    Public NEdy As New clsFlyttal(-999999, 999999, "0.0")
    Public NEdz As New clsFlyttal(-999999, 999999, "0.0")
    Public MEdx As New clsFlyttal(-999999, 999999, "0.0")
    Public MEdy As New clsFlyttal(-999999, 999999, "0.0")
    Public MEdz As New clsFlyttal(-999999, 999999, "0.0")

    ''' <summary>
    ''' The order must match clsLasterFile.Id, since the store writes and reads column k under
    ''' Id(k); the same instances are returned, so GetIndataParamTabell fills a new load through
    ''' them.
    ''' </summary>
    Function Kolumner() As clsFlyttal()
        Return New clsFlyttal() {NEdx, NEdy, NEdz, MEdx, MEdy, MEdz}
    End Function
End Class

Public Class clsLasterFile
    Public Shared List As New List(Of clsLast)
    Private Shared ReadOnly Id() As enumInPar = {enumInPar.ePale_last_nedx, enumInPar.ePale_last_nedy, enumInPar.ePale_last_nedz,
        enumInPar.ePale_last_medx, enumInPar.ePale_last_medy, enumInPar.ePale_last_medz}

    Public Sub Initialize()
        List.Clear()
    End Sub
    Function Antal() As Integer
        Return List.Count
    End Function
    Public Sub SetIndataParam()
        caeApp.InputParam.SetIndataParamTabell(enumInPar.ePale_last_antal, Id, List, Function(Last) Last.Kolumner)
    End Sub
    Public Sub GetIndataParam()
        ' Replaces the shared list, which Laster701 reads as load N at List(N - 1); a store with
        ' no count gives no loads.
        List.Clear()
        List.AddRange(caeApp.InputParam.GetIndataParamTabell(Of clsLast)(enumInPar.ePale_last_antal, Id, Function(Last) Last.Kolumner))
    End Sub
End Class

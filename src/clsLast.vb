''' <summary>
''' A load at the group origin: forces in kN, moments in kNm.
''' </summary>
Public Class clsLast
    Public NEdx As New clsFlyttal(-999999, 999999, "0.0")
    Public NEdy As New clsFlyttal(-999999, 999999, "0.0")
    Public NEdz As New clsFlyttal(-999999, 999999, "0.0")
    Public MEdx As New clsFlyttal(-999999, 999999, "0.0")
    Public MEdy As New clsFlyttal(-999999, 999999, "0.0")
    Public MEdz As New clsFlyttal(-999999, 999999, "0.0")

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
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_last_antal, List.Count, 0, 0)
        For i As Integer = 0 To List.Count - 1
            caeApp.InputParam.SetIndataParamRad(Id, List(i).Kolumner, i)
        Next
    End Sub
    Public Sub GetIndataParam()
        List.Clear()
        For i As Integer = 0 To CInt(caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_last_antal, 0, 0)) - 1
            Dim Last As New clsLast
            caeApp.InputParam.GetIndataParamRad(Id, Last.Kolumner, i)
            List.Add(Last)
        Next
    End Sub
End Class

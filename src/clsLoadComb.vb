Public Class clsLoadType
    ''' <summary>
    ''' The 0-based load-case number; any load number converts to it.
    ''' </summary>
    Public Enum enumStandard
        eLast1 = 0
    End Enum
End Class

Public Class clsCombFakt
    Public num As Single
End Class

''' <summary>
''' A load combination: a factor for each load case.
''' </summary>
Public Class clsLoadComb
    Public LoadFaktors As New Dictionary(Of clsLoadType.enumStandard, clsCombFakt)

    ReadOnly Property NonZero() As Boolean
        Get
            Return LoadFaktors.Values.Any(Function(f) f.num <> 0)
        End Get
    End Property
End Class

Public Class clsLoadCombFile
    Public Shared list As New List(Of clsLoadComb)

    Shared ReadOnly Property NonZero() As Boolean
        Get
            Return list.Any(Function(c) c.NonZero)
        End Get
    End Property

    ''' <summary>
    ''' Writes the combinations to caeApp.Doc, one row a combination and one column a load case.
    ''' </summary>
    Shared Sub Report()
        Dim formats As New List(Of String) From {"I3", "3X"}
        Dim rubrik As String = "Lkb  "
        For j As Integer = 1 To clsLasterFile.List.Count
            formats.Add("F8.2")
            rubrik &= ("Last " & j.ToString).PadLeft(8)
        Next
        caeApp.Doc.BeginTable(5)
        For i As Integer = 0 To list.Count - 1
            If caeApp.Doc.PrintHeading(1) Then
                caeApp.Doc.AddRows(2)
                caeApp.Doc.AddText("Lastkombinationer............................................@")
                caeApp.Doc.AddRows(1)
                caeApp.Doc.AddText(rubrik)
            End If
            Dim values As New List(Of Object) From {i + 1}
            For Each fakt As clsCombFakt In list(i).LoadFaktors.Values
                values.Add(fakt.num)
            Next
            caeApp.Doc.AddWrite(formats.ToArray, values.ToArray)
        Next
        caeApp.Doc.EndTable()
    End Sub

    Public Sub SetIndataParam()
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_lastkomb_antal, list.Count, 0, 0)
        For i As Integer = 0 To list.Count - 1
            For Each fakt As KeyValuePair(Of clsLoadType.enumStandard, clsCombFakt) In list(i).LoadFaktors
                caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_lastkomb_fakt, fakt.Value.num, i, fakt.Key)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Each combination gets a factor for every load case; a factor missing from the store is 0.
    ''' </summary>
    Public Sub GetIndataParam()
        list.Clear()
        For i As Integer = 0 To CInt(caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_lastkomb_antal, 0, 0)) - 1
            Dim LkB As New clsLoadComb
            For j As Integer = 0 To clsLasterFile.List.Count - 1
                LkB.LoadFaktors.Add(CType(j, clsLoadType.enumStandard),
                                    New clsCombFakt With {.num = caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_lastkomb_fakt, i, j)})
            Next
            list.Add(LkB)
        Next
    End Sub
End Class

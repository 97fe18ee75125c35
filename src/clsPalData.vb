''' <summary>
''' A pile type: section (Typ), soil (GrTyp) and the values of its table row, in the units the
''' table shows. The *_kPa, *_m2, *_m4 and Nh_kNm3 members give them in the calculation's units.
''' </summary>
Public Class clsPalData
    ''' <summary>
    ''' Only "C" and "G" pick circular and general in GetTyp; any other code, even an empty one from
    ''' a store without it, counts as rectangular.
    ''' </summary>
    Public Typ As New clsKod("R")
    Public GrTyp As New clsKod("K")
    Public Insp As New clsCheckJN
    ''' <summary>
    ''' Em and Gm are entered in GPa; Em_kPa and Gm_kPa multiply by 1e6, so 210 GPa gives 2.1e8 kPa.
    ''' </summary>
    Public Em As New clsFlyttal(0, 999.9, "##0.0")          'GPa
    Public Gm As New clsFlyttal(0, 999.9, "##0.0")          'GPa
    Public BX As New clsFlyttal(0, 9.999, "0.000")          'm
    Public BY As New clsFlyttal(0, 9.999, "0.000")          'm
    Public Area As New clsFlyttal(0, 9999999, "0")          'mm2
    Public Ix As New clsFlyttal(0, 99999999, "0")           '10^4 mm4
    Public Kv As New clsFlyttal(0, 99999999, "0")           '10^4 mm4
    Public lengd As New clsFlyttal(0, 999.9, "##0.00")      'm
    Public LFri As New clsFlyttal(0, 999.9, "##0.00")       'm
    Public kd As New clsFlyttal(0, 999999, "0")             'kPa
    ''' <summary>
    ''' Nh_kNm3 multiplies by 1000, so 5 MN/m3 gives 5000 kN/m3.
    ''' </summary>
    Public nh As New clsFlyttal(0, 999999, "0")             'MN/m3

    Function GetTyp() As PalTyper
        Select Case Typ.Value
            Case "C"
                Return PalTyper.Cirkular
            Case "G"
                Return PalTyper.Generell
            Case Else
                Return PalTyper.Rektangular
        End Select
    End Function
    ReadOnly Property Em_kPa() As Single
        Get
            Return Em.num * 1000000.0!
        End Get
    End Property
    ReadOnly Property Gm_kPa() As Single
        Get
            Return Gm.num * 1000000.0!
        End Get
    End Property
    ReadOnly Property Nh_kNm3() As Single
        Get
            Return nh.num * 1000.0!
        End Get
    End Property
    ''' <summary>
    ''' Area_m2, Ix_m4 and Kv_m4 each run Tvarsnitt whole and keep one of its three results, so
    ''' reading all three calls PALDAT three times for a type that is not general.
    ''' </summary>
    ReadOnly Property Area_m2() As Single
        Get
            Dim a, i, k As Single
            Tvarsnitt(a, i, k)
            Return a
        End Get
    End Property
    ReadOnly Property Ix_m4() As Single
        Get
            Dim a, i, k As Single
            Tvarsnitt(a, i, k)
            Return i
        End Get
    End Property
    ReadOnly Property Kv_m4() As Single
        Get
            Dim a, i, k As Single
            Tvarsnitt(a, i, k)
            Return k
        End Get
    End Property
    ''' <summary>
    ''' A general section is taken as entered; rectangular and circular ones come from BX and BY
    ''' through PALDAT.
    ''' </summary>
    Private Sub Tvarsnitt(ByRef a As Single, ByRef i As Single, ByRef k As Single)
        Dim diam As Single
        ' Entered values are scaled first: 50000 mm2 gives 0.05 m2, and 5000 units of 10^4 mm4
        ' give 5e-5 m4; for a general section these are the results.
        a = Area.num * 0.000001!
        i = Ix.num * 0.00000001!
        k = Kv.num * 0.00000001!
        If GetTyp() <> PalTyper.Generell Then
            ' a, i and k go to PALDAT by reference along with the converted moduli; diam is a
            ' local that starts at 0 and is dropped afterwards.
            caeApp.Construction.PALDAT(GetTyp(), Em_kPa, BX.num, BY.num, diam, Gm_kPa, i, k, a, 0, lengd.num)
        End If
    End Sub
    ''' <summary>
    ''' The order must match clsPalDataFile.Id; Typ, GrTyp and Insp are text and are stored apart by
    ''' clsPalDataFile.
    ''' </summary>
    Function Kolumner() As clsFlyttal()
        Return New clsFlyttal() {Em, Gm, BX, BY, Area, Ix, Kv, lengd, LFri, kd, nh}
    End Function
End Class

Public Class clsPalDataFile
    Public Shared List As New List(Of clsPalData)
    Private Shared ReadOnly Id() As enumInPar = {enumInPar.ePale_paldata_em, enumInPar.ePale_paldata_gm, enumInPar.ePale_paldata_bx,
        enumInPar.ePale_paldata_by, enumInPar.ePale_paldata_area, enumInPar.ePale_paldata_ix, enumInPar.ePale_paldata_kv,
        enumInPar.ePale_paldata_lengd, enumInPar.ePale_paldata_lfri, enumInPar.ePale_paldata_kd, enumInPar.ePale_paldata_nh}

    Public Sub Add(ByVal PalData As clsPalData)
        List.Add(PalData)
    End Sub
    Public Sub SetIndataParam()
        caeApp.InputParam.SetIndataParamTabell(enumInPar.ePale_paldata_antal, Id, List, Function(PalData) PalData.Kolumner)
        For i As Integer = 0 To List.Count - 1
            ' The text columns go under the same row i, after the table has already written the
            ' count.
            caeApp.InputParam.SetIndataParamText(enumInPar.ePale_paldata_typ, List(i).Typ.Value, i, 0)
            caeApp.InputParam.SetIndataParamText(enumInPar.ePale_paldata_grtyp, List(i).GrTyp.Value, i, 0)
            caeApp.InputParam.SetIndataParamText(enumInPar.ePale_paldata_insp, List(i).Insp.ValueJN, i, 0)
        Next
    End Sub
    Public Sub GetIndataParam()
        List.Clear()
        List.AddRange(caeApp.InputParam.GetIndataParamTabell(Of clsPalData)(enumInPar.ePale_paldata_antal, Id, Function(PalData) PalData.Kolumner))
        For i As Integer = 0 To List.Count - 1
            ' A missing text reads back as empty, so Typ becomes rectangular through GetTyp and
            ' Insp becomes N.
            List(i).Typ.Value = caeApp.InputParam.GetIndataParamText(enumInPar.ePale_paldata_typ, i, 0)
            List(i).GrTyp.Value = caeApp.InputParam.GetIndataParamText(enumInPar.ePale_paldata_grtyp, i, 0)
            ' Setting ValueJN goes through Value, so a loaded J marks Insp as modified.
            List(i).Insp.ValueJN = caeApp.InputParam.GetIndataParamText(enumInPar.ePale_paldata_insp, i, 0)
        Next
    End Sub
End Class

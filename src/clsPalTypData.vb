''' <summary>
''' A pile type in the calculation's units (kPa, m, m2, m4, kN/m3), as Calc builds it from
''' clsPalDataFile.List.
''' </summary>
Public Class clsPalTypData
    Public Typ As PalTyper
    Public isInspand As Boolean
    Public Em_kPa, Gm_kPa, Area_m2, Ix_m4, Kv_m4, BX, BY As Single
    Public Grtyp As String
    Public Nh_kNm3, kd, lengd As Single

    Public Sub New(ByVal typ As PalTyper, ByVal insp As Boolean, ByVal Em_kPa As Single, ByVal Gm_kPa As Single, ByVal Area_m2 As Single,
                   ByVal Ix_m4 As Single, ByVal Kv_m4 As Single, ByVal BX As Single, ByVal BY As Single, ByVal GrTyp As String,
                   ByVal Nh_kNm3 As Single, ByVal kd As Single, ByVal lengd As Single)
        Me.Typ = typ
        Me.isInspand = insp
        Me.Em_kPa = Em_kPa
        Me.Gm_kPa = Gm_kPa
        Me.Area_m2 = Area_m2
        Me.Ix_m4 = Ix_m4
        Me.Kv_m4 = Kv_m4
        Me.BX = BX
        Me.BY = BY
        Me.Grtyp = GrTyp
        Me.Nh_kNm3 = Nh_kNm3
        Me.kd = kd
        Me.lengd = lengd
    End Sub
    ''' <summary>
    ''' The elastic length of GENKQ's "F" branch, 1.8 (EI/nh)^0.2.
    ''' </summary>
    ReadOnly Property Li() As Single
        Get
            Return CSng(1.8 * (Em_kPa * Ix_m4 / Nh_kNm3) ^ 0.2)
        End Get
    End Property
    ''' <summary>
    ''' The elastic length of GENKQ's "K" branch, (4 EI/kd)^0.25.
    ''' </summary>
    ReadOnly Property Le() As Single
        Get
            Return CSng((4 * Em_kPa * Ix_m4 / kd) ^ 0.25)
        End Get
    End Property
End Class

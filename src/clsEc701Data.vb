''' <summary>
''' What PALBER reads from the input lists, its equation solver and the elastic centre of the
''' group.
''' </summary>
Partial Public Class clsEc701
    Private m_xc, m_yc, m_zx, m_zy As Double

    ''' <summary>
    ''' Pile M (1-based) of clsPalFile.List.
    ''' </summary>
    Public Sub Palar701(ByRef M As Integer, ByRef typ As Integer, ByRef ALPHA As Single, ByRef XB As Single, ByRef YB As Single,
                        ByRef ZB As Single, ByRef LUTA As Single, ByRef LENGD As Single)
        With clsPalFile.List(M - 1)
            typ = CInt(.Key.num)
            ALPHA = .Alpha.num
            XB = .xcrd.num
            YB = .ycrd.num
            ZB = .zcrd.num
            LUTA = .Lutning.num
            LENGD = .Length.num
        End With
    End Sub

    ''' <summary>
    ''' Pile type ityp (0-based) in the calculation's units. TYP comes back as the PalTyper number,
    ''' which PALDAT's PalTyper parameter converts; KVOT is the type's length.
    ''' </summary>
    Public Sub PalTyper701(ByRef ityp As Integer, ByRef TYP As String, ByRef INSP As Integer, ByRef EM As Single, ByRef GM As Single,
                           ByRef BX As Single, ByRef BY As Single, ByRef AREA As Single, ByRef IX As Single, ByRef JX As Single,
                           ByRef KVOT As Single, ByRef LFRI As Single, ByRef FELT As String, ByRef BEDD As Single, ByRef NH As Single,
                           ByVal mode As String)
        With clsPalDataFile.List(ityp)
            TYP = CInt(.GetTyp).ToString
            INSP = .Insp.lValue
            EM = .Em_kPa
            GM = .Gm_kPa
            BX = .BX.num
            BY = .BY.num
            AREA = .Area_m2
            IX = .Ix_m4
            JX = .Kv_m4
            KVOT = .lengd.num
            LFRI = .LFri.num
            FELT = .GrTyp.Value
            BEDD = .kd.num
            NH = .Nh_kNm3
        End With
    End Sub

    ''' <summary>
    ''' Load N (1-based): forces x, y, z, then moments x, y, z.
    ''' </summary>
    Public Sub Laster701(ByRef N As Integer, ByRef X1F As Single, ByRef X3F As Single, ByRef X5F As Single,
                         ByRef FX As Single, ByRef FY As Single, ByRef FZ As Single)
        With clsLasterFile.List(N - 1)
            X1F = .NEdx.num
            X3F = .NEdy.num
            X5F = .NEdz.num
            FX = .MEdx.num
            FY = .MEdy.num
            FZ = .MEdz.num
        End With
    End Sub

    ''' <summary>
    ''' Solves GT * SFLQ = FLQ for load columns 1 to NLAST by Gaussian elimination, 1-based. GT is
    ''' symmetric and positive semi-definite, so no pivoting is needed; a DOF whose pivot is zero
    ''' (as 2, 4 and 6 of a plane group) has no stiffness and gets displacement 0. GT and FLQ are
    ''' left unchanged.
    ''' </summary>
    Public Sub LES(ByRef NDOF As Integer, ByRef NLAST As Integer, ByRef GT(,) As Double, ByRef FLQ(,) As Double, ByRef SFLQ(,) As Double)
        Dim A(,) As Double = CType(GT.Clone, Double(,))
        Dim B(,) As Double = CType(FLQ.Clone, Double(,))
        Dim I, J, K, N As Integer
        Dim F, TOL As Double

        For I = 1 To NDOF
            TOL = Math.Max(TOL, Math.Abs(A(I, I)))
        Next I
        TOL *= 0.000000000001
        For K = 1 To NDOF
            If Math.Abs(A(K, K)) > TOL Then
                For I = K + 1 To NDOF
                    F = A(I, K) / A(K, K)
                    For J = K To NDOF
                        A(I, J) -= F * A(K, J)
                    Next J
                    For N = 1 To NLAST
                        B(I, N) -= F * B(K, N)
                    Next N
                Next I
            End If
        Next K
        For N = 1 To NLAST
            For I = NDOF To 1 Step -1
                SFLQ(I, N) = 0
                If Math.Abs(A(I, I)) > TOL Then
                    F = B(I, N)
                    For J = I + 1 To NDOF
                        F -= A(I, J) * SFLQ(J, N)
                    Next J
                    SFLQ(I, N) = F / A(I, I)
                End If
            Next I
        Next N
    End Sub

    ''' <summary>
    ''' The elastic centre of the group, read from GT: the plan position where a vertical force
    ''' turns nothing, and the depths where horizontal forces turn nothing. 0 where a divisor is 0.
    ''' </summary>
    Public Sub PALCEN(ByRef GT(,) As Double)
        m_xc = Kvot(-GT(3, 5), GT(3, 3))
        m_yc = Kvot(GT(3, 4), GT(3, 3))
        m_zx = Kvot(GT(1, 5), GT(1, 1))
        m_zy = Kvot(-GT(2, 4), GT(2, 2))
    End Sub
    Private Shared Function Kvot(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function

    Public Sub UTPalcentrum()
        caeApp.Doc.AddRows(2)
        caeApp.Doc.AddText("Pålgruppens elastiska centrum................................@")
        caeApp.Doc.AddRows(1)
        caeApp.Doc.AddText("        xc        yc        zx        zy")
        caeApp.Doc.AddText("         m         m         m         m")
        caeApp.Doc.AddWrite(New String() {"F10.3", "F10.3", "F10.3", "F10.3"}, New Object() {m_xc, m_yc, m_zx, m_zy})
    End Sub
End Class

' Computes a group of pales about a common origin. For each clsPale a six-by-six local stiffness
' is built, turned by its slope and angle, moved to the origin and added into one group matrix.
' That matrix and the load vectors go to PALCEN and LES, and the group result for each load is
' traced back to each pale's displacements and forces, which are stored in PalGruppDeformationer,
' PalDeformationer and PalKrafter. Input moves to and from caeApp.InputParam through
' SetIndataParam and GetIndataParam. GetIndataParam and Modifierad both end in Calc, which
' rebuilds PalTypDataFile, runs PALBER and then the per-pale extremes. The report, export and
' hover routines only read the stored results, so Calc must run after any input change; pale and
' load numbers are one-based there and zero-based in the shared lists.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Public Class clsEc701
    ''' <summary>
    ''' Calc treats only a ValueJN of "J" as plan mode. PALBER passes that flag to GENKQ, which then
    ''' keeps only the stiffness terms on degrees 1, 3 and 5.
    ''' </summary>
    Public Plan As New clsCheckJN(False)
    Public omxykrd As New clsCheckJN

    ''' <summary>
    ''' The four extents are stored as positive distances from the origin. xmin and ymin negate the
    ''' left and upper ones, so x runs from -x_vanster to x_hoger and y from -y_uppe to y_nere.
    ''' </summary>
    Public x_vanster As New clsFlyttal(0, 9999.9, "##0.0")
    Public x_hoger As New clsFlyttal(0, 9999.9, "##0.0")
    Public y_uppe As New clsFlyttal(0, 9999.9, "##0.0")
    Public y_nere As New clsFlyttal(0, 9999.9, "##0.0")

    ''' <summary>
    ''' These instances move data to and from the input store. The calculation itself reads the
    ''' shared lists clsPalDataFile.List, clsPalFile.List and clsLasterFile.List.
    ''' </summary>
    Public Paldatafile As New clsPalDataFile
    ''' <summary>
    ''' Calc rebuilds this list from clsPalDataFile.List in the same order, so a pale's Key.num
    ''' indexes both lists. GetPalTypData and Export2csv depend on that alignment.
    ''' </summary>
    Public PalTypDataFile As New List(Of clsPalTypData)
    Public Palfile As New clsPalFile
    Public Lasterfile As New clsLasterFile
    Public LastKombination As New clsLoadCombFile

    'Användbarhet/Deservice
    Public KantAvstand As New clsFlyttal(0, 99.9, "##0.0", 0.4)
    ''' <summary>
    ''' The last constructor values match the 0.4 and 0.8 that InitMattPlatta writes back when
    ''' either distance is zero. KantAvstand is also the margin that InitMattPlatta adds around the
    ''' pale coordinates.
    ''' </summary>
    Public PalAvstand As New clsFlyttal(0, 9999.9, "##0.0", 0.8)

    ''' <summary>
    ''' Redraw flag. GetIndataParam sets it, and so does IndataModifierad for pale type and pale
    ''' edits. Modifierad reports it, and only RitaOm clears it.
    ''' </summary>
    Public m_bRitaOm As Boolean

    Public PalPlanSkiss As New clsPalPlanSkiss()     'Ny aug 2000
    Public Graphics As New clsGraphics()
    Public VisaPalavstand As New clsCheckJN(True)      'Ny aug 2000

    ''' <summary>
    ''' Holds each pale's extremes, over all loads, of the fourth value MAXVM returns. Indexing is
    ''' zero-based by list position, and InitKraft sizes the arrays one larger than the pale count.
    ''' </summary>
    Protected fMaxKraft() As Single       'Max-Min
    Protected fMinKraft() As Single       'Max-Min
    ''' <summary>
    ''' Extremes across all pales. fMaxMax and fMinMax are the largest and smallest entries of
    ''' fMaxKraft; fMaxMin and fMinMin are the same for fMinKraft. The Farg properties grade against
    ''' them.
    ''' </summary>
    Protected fMaxMax As Single           'Max-Max
    Protected fMinMax As Single           'Min-Max
    Protected fMaxMin As Single           'Max-Min
    Protected fMinMin As Single           'Min-Min

    ''' <summary>
    ''' GetIndataParam clears this flag; it is read through Calculated.
    ''' </summary>
    Protected mCalculated As Boolean = False
    ''' <summary>
    ''' Gates MaxKraft, MinKraft and both Farg properties. CalcMaxMinPalKraft sets it.
    ''' IndataModifierad clears it on pale or load edits, so those properties return 0 until
    ''' InitKraft runs again.
    ''' </summary>
    Protected mMaxMinCalculated As Boolean = False
    Protected bMaxMinPalKrafterCalculated As Boolean
    ''' <summary>
    ''' Copy of Plan.ValueJN = "J", taken at each Calc and passed to PALBER.
    ''' </summary>
    Private bPlan As Boolean
    Protected mReportType As enumReportType

    ''' <summary>
    ''' PALBER clears these stores and then fills them: group values per load, then the pale
    ''' displacements and forces per pale and load.
    ''' </summary>
    Public PalGruppDeformationer As New clsPalGruppDeformationer
    Public PalDeformationer As New clsPalResult
    Public PalKrafter As New clsPalResult

    ''' <summary>
    ''' Upper bound of the eight-value arrays that MAXVM fills: fm(M) spans 0..8 and index 0 stays
    ''' unused. Inside PALBER a local loop counter named M hides this constant.
    ''' </summary>
    Private Const M = 8

    ''' <summary>
    ''' Calls only Palfile and Lasterfile; the pale types, LastKombination and the extents are not
    ''' touched here.
    ''' </summary>
    Public Overridable Sub Initialize()

        Palfile.Initialize()
        Lasterfile.Initialize()
    End Sub
    ReadOnly Property xmin() As Single
        Get
            ' x_vanster is kept positive, so the left edge is its negation; for example, 1.82
            ' gives xmin -1.82.
            Return -x_vanster.num
        End Get
    End Property
    ReadOnly Property xmax() As Single
        Get
            Return x_hoger.num
        End Get
    End Property
    ReadOnly Property ymin() As Single
        Get
            ' y_uppe is also stored positive, so ymin is its negation, matching xmin.
            Return -y_uppe.num
        End Get
    End Property
    ReadOnly Property ymax() As Single
        Get
            Return y_nere.num
        End Get
    End Property
    Property ReportType() As enumReportType
        Get
            Return mReportType
        End Get
        Set(ByVal Value As enumReportType)
            mReportType = Value
        End Set
    End Property
    Function Calculated() As Boolean
        Return mCalculated
    End Function
    Function MaxMinCalculated() As Boolean
        Return mMaxMinCalculated
    End Function

    ''' <summary>
    ''' Reports whether the plan flag, the redraw flag or VisaPalavstand has changed. It then always
    ''' recalculates, whatever the answer. VB Or does not short-circuit, so all three checks run on
    ''' every call. Passing False skips InitKraft, which leaves the force extremes from the earlier
    ''' run.
    ''' </summary>
    Function Modifierad(Optional ByVal bInitKraft As Boolean = True) As Boolean
        Modifierad = Plan.Modifierad() Or m_bRitaOm Or VisaPalavstand.Modifierad
        Call Calc(bInitKraft)
    End Function

    ''' <summary>
    ''' Writes the system values under their enumInPar keys, all at index 0, 0. GetIndataParam reads
    ''' the same keys back, so the two methods must change together.
    ''' </summary>
    Public Sub SetIndataParam()
        caeApp.InputParam.SetIndataParamText(enumInPar.ePale_param_plan, Plan.ValueJN, 0, 0)
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_platta_xvanster, x_vanster.num, 0, 0)
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_platta_xhoger, x_hoger.num, 0, 0)
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_platta_yuppe, y_uppe.num, 0, 0)
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_platta_ynere, y_nere.num, 0, 0)
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_Avstand_kant, KantAvstand.num, 0, 0)
        caeApp.InputParam.SetIndataParamSingle(enumInPar.ePale_Avstand_pale, PalAvstand.num, 0, 0)
    End Sub
    ''' <summary>
    ''' Writes this object's values and those of the pale type, pale and load owners.
    ''' LastKombination is written only through IndataModifierad with eLastkombination.
    ''' </summary>
    Public Sub SetIndataParamAll()

        SetIndataParam()

        Paldatafile.SetIndataParam()
        Palfile.SetIndataParam()
        Lasterfile.SetIndataParam()

    End Sub
    ''' <summary>
    ''' Reads everything back, including LastKombination. It then asks for a redraw, clears
    ''' mCalculated and runs Calc with InitKraft, so results and extremes match the loaded input.
    ''' </summary>
    Public Sub GetIndataParam()
        Plan.ValueJN = caeApp.InputParam.GetIndataParamText(enumInPar.ePale_param_plan, 0, 0)
        x_vanster.num = caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_platta_xvanster, 0, 0)
        x_hoger.num = caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_platta_xhoger, 0, 0)
        y_uppe.num = caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_platta_yuppe, 0, 0)
        y_nere.num = caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_platta_ynere, 0, 0)


        KantAvstand.num = caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_Avstand_kant, 0, 0)
        PalAvstand.num = caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_Avstand_pale, 0, 0)

        Paldatafile.GetIndataParam()
        Palfile.GetIndataParam()
        Lasterfile.GetIndataParam()
        LastKombination.GetIndataParam()

        m_bRitaOm = True
        Me.mCalculated = False
        Calc()
    End Sub
    ''' <summary>
    ''' Runs after one group of input has been edited. It writes just that group to the input store
    ''' and raises the flags the group affects. Pale type and pale edits ask for a redraw. Pale and
    ''' load edits clear mMaxMinCalculated, so the force properties read 0 until Calc runs again.
    ''' System data and load combinations raise no flag.
    ''' </summary>
    WriteOnly Property IndataModifierad() As enumPalGruppData
        Set(ByVal Value As enumPalGruppData)

            Select Case Value
                Case enumPalGruppData.eSystemdata
                    SetIndataParam()

                Case enumPalGruppData.ePaldata
                    Paldatafile.SetIndataParam()
                    m_bRitaOm = True

                Case enumPalGruppData.ePalar
                    Palfile.SetIndataParam()
                    m_bRitaOm = True
                    mMaxMinCalculated = False

                Case enumPalGruppData.eLaster
                    Lasterfile.SetIndataParam()
                    mMaxMinCalculated = False

                Case enumPalGruppData.eLastkombination
                    LastKombination.SetIndataParam()
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Read-and-clear: only the first caller after a change sees True.
    ''' </summary>
    Function RitaOm() As Boolean
        RitaOm = m_bRitaOm
        m_bRitaOm = False
    End Function
    ''' <summary>
    ''' Fills default distances. When x_vanster is below 0.001, taken as unset, it sets all four
    ''' extents to the bounding box of the pale coordinates widened by KantAvstand. Example: x from
    ''' -1.42 to 1.45, y from -1.2 to 0.8 and KantAvstand 0.4 give x_vanster 1.82, x_hoger 1.85,
    ''' y_uppe 1.6 and y_nere 1.2. An empty pale list changes nothing.
    ''' </summary>
    Public Sub InitMattPlatta()
        Dim x_min, y_min As Single
        If clsPalFile.List.Count > 0 Then
            If PalAvstand.num = 0 Then PalAvstand.num = 0.8
            If KantAvstand.num = 0 Then KantAvstand.num = 0.4
            If x_vanster.num < 0.001 Then
                ' The minima start at 100 and the maxima at -100, so any coordinate inside that
                ' range replaces them at the first pale. x_hoger and y_nere hold the running
                ' maxima during the loop.
                x_min = 100
                x_hoger.num = -100
                y_min = 100
                y_nere.num = -100
                For Each pale As clsPale In clsPalFile.List
                    x_min = Math.Min(pale.xcrd.num, x_min)
                    x_hoger.num = Math.Max(pale.xcrd.num, x_hoger.num)
                    y_min = Math.Min(pale.ycrd.num, y_min)
                    y_nere.num = Math.Max(pale.ycrd.num, y_nere.num)
                Next
                ' Abs turns the smallest coordinate minus the margin into the positive distance
                ' that xmin negates.
                x_vanster.num = Math.Abs(x_min - KantAvstand.num)
                x_hoger.num += KantAvstand.num
                y_uppe.num = Math.Abs(y_min - KantAvstand.num)
                y_nere.num += KantAvstand.num
            End If

        End If
    End Sub
    ''' <summary>
    ''' Recomputes all results. It derives bPlan, rebuilds PalTypDataFile, runs PALBER over every
    ''' pale and load and, when bInitKraft is set, refreshes the extremes. PalTypDataFile must be
    ''' rebuilt before InitKraft, because the MAXVM calls there read it through GetPalTypData.
    ''' </summary>
    Public Sub Calc(Optional ByVal bInitKraft As Boolean = True)

        ' Only an exact "J" selects plan mode; any other value, lowercase "j" included, runs the
        ' full six-degree case.
        bPlan = (Plan.ValueJN = "J")
        Me.PalTypDataFile.Clear()
        'Gör datastrukturera efter tabellerna
        For Each palTyp As clsPalData In clsPalDataFile.List
            ' Builds one clsPalTypData per type, in list order, so positions match Key.num. It
            ' takes the clsPalData values as they are at this call, so later edits need another
            ' Calc.
            Me.PalTypDataFile.Add(New clsPalTypData(palTyp.GetTyp, palTyp.Insp.Value, palTyp.Em_kPa, palTyp.Gm_kPa, palTyp.Area_m2, palTyp.Ix_m4, palTyp.Kv_m4,
                                                    palTyp.BX.num, palTyp.BY.num, palTyp.GrTyp.Value, palTyp.Nh_kNm3, palTyp.kd.num, palTyp.lengd.num))
        Next

        '14/6-01
        PALBER(clsPalFile.List.Count, clsLasterFile.List.Count, bPlan)

        ' InitKraft reads PalKrafter, so it must come after PALBER. Skipping it keeps the extremes
        ' from the previous run even though the forces have changed.
        If bInitKraft Then InitKraft()

    End Sub
    ''' <summary>
    ''' Picks the report sections by mReportType. eRapport writes input, load combinations,
    ''' UTPalcentrum, group deformations and forces per load, in that order. Every section reads
    ''' stored results, so Calc must have run first.
    ''' </summary>
    Public Sub Report()
        Select Case Me.mReportType
            Case enumReportType.eRapport
                Call Indata()
                clsLoadCombFile.Report()
                Call UTPalcentrum()
                Report_Deformationer(Lasterfile.Antal)
                Call Report_Krafter_per_last(Lasterfile.Antal, clsPalFile.List.Count)
            Case enumReportType.eDeformationer
                Call Report_Deformationer(Lasterfile.Antal)
            Case enumReportType.ePalcentrum
                UTPalcentrum()
            Case enumReportType.ePalkrafter_1
                Call Report_Krafter_per_last(Lasterfile.Antal, clsPalFile.List.Count)
            Case enumReportType.ePalkrafter_2
                Call Report_Krafter_per_pale(Lasterfile.Antal, clsPalFile.List.Count)
            Case enumReportType.eLastkombinationer
                Call Report_LoadComb(clsPalFile.List.Count)
        End Select
    End Sub
    ''' <summary>
    ''' Sizes the per-pale arrays from the current pale count, with indices 0..Count. It fills them
    ''' from PalKrafter and then derives the extremes across pales.
    ''' </summary>
    Private Sub InitKraft()
        ReDim fMaxKraft(clsPalFile.List.Count)   'Max-Min
        ReDim fMinKraft(clsPalFile.List.Count)   'Max-Min

        CalcMaxMinKraft(clsLasterFile.List.Count, clsPalFile.List.Count, fMaxKraft, fMinKraft)
        CalcMaxMinPalKraft()
    End Sub
    ''' <summary>
    ''' Scans the arrays by zero-based list position, starting from sentinels of plus and minus
    ''' 100000. With no pales, all four extremes stay at those sentinels. Sets both calculated
    ''' flags.
    ''' </summary>
    Protected Sub CalcMaxMinPalKraft()
        fMaxMax = -100000
        fMinMax = 100000
        fMaxMin = -100000
        fMinMin = 100000

        Dim i As Integer = 0
        For Each pale As clsPale In clsPalFile.List
            If fMaxMax < fMaxKraft(i) Then fMaxMax = fMaxKraft(i)
            If fMinMax > fMaxKraft(i) Then fMinMax = fMaxKraft(i)
            If fMaxMin < fMinKraft(i) Then fMaxMin = fMinKraft(i)
            If fMinMin > fMinKraft(i) Then fMinMin = fMinKraft(i)
            i += 1
        Next
        bMaxMinPalKrafterCalculated = True
        mMaxMinCalculated = True
    End Sub
    'Returnerar palkraft
    Default ReadOnly Property MaxKraft(ByVal iPale As Short) As Single
        Get
            ' Returns 0, the Single default, when the extremes are not calculated. iPale is used
            ' directly as the array index.
            If mMaxMinCalculated Then MaxKraft = fMaxKraft(iPale)
        End Get
    End Property
    ReadOnly Property MinKraft(ByVal iPale As Short) As Single
        Get
            If mMaxMinCalculated Then MinKraft = fMinKraft(iPale)
        End Get
    End Property
    ReadOnly Property MaxMaxKraft() As Single
        Get
            Return fMaxMax
        End Get
    End Property
    ReadOnly Property MaxMinKraft() As Single
        Get
            Return fMaxMin
        End Get
    End Property
    ReadOnly Property MinMaxKraft() As Single
        Get
            Return fMinMax
        End Get
    End Property
    ReadOnly Property MinMinKraft() As Single
        Get
            Return fMinMin
        End Get
    End Property
    ''' <summary>
    ''' True when the pale's lowest value over all loads is negative. It reads fMinKraft without
    ''' checking mMaxMinCalculated, so InitKraft must have run at least once to create the array.
    ''' </summary>
    ReadOnly Property Dragen(ByVal iPale As Short) As Boolean
        Get
            Return fMinKraft(iPale) < 0
        End Get
    End Property
    ''' <summary>
    ''' Grades a pale's maximum from 0 to 10 between fMinMax and fMaxMax. Example: fMinMax 100,
    ''' fMaxMax 200 and a value of 150 give Round(0.5*10) = 5. It returns 0 when the extremes are
    ''' not calculated or all maxima are equal, which avoids dividing by zero. Math.Round rounds
    ''' halves to even, so 2.5 becomes 2.
    ''' </summary>
    ReadOnly Property MaxKraftFarg(ByVal iPale As Short) As Short
        Get
            If mMaxMinCalculated Then
                If Math.Abs(fMaxMax - fMinMax) > 0 Then
                    MaxKraftFarg = Math.Round(((fMaxKraft(iPale) - fMinMax) / (fMaxMax - fMinMax)) * 10)
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Grades minima the other way round: the highest minimum, fMaxMin, gives 0 and the lowest,
    ''' fMinMin, gives 10. Example: fMaxMin 50 and fMinMin -30; a value of -30 gives -((-80)/80)*10
    ''' = 10, and a value of 10 gives 5. Returns 0 when the extremes are not calculated or are
    ''' equal.
    ''' </summary>
    ReadOnly Property MinKraftFarg(ByVal iPale As Short) As Short
        Get
            If mMaxMinCalculated Then
                If (Math.Abs(fMaxMin - fMinMin) > 0) Then

                    MinKraftFarg = Math.Round(-((fMinKraft(iPale) - fMaxMin) / (fMaxMin - fMinMin)) * 10)
                End If
            End If
        End Get
    End Property


    ''' <summary>
    ''' Builds a semicolon-separated file in clsFileXMLBuffert and writes it to disk only at the
    ''' end. The first block has one row per pale with its one-based number and coordinate texts. A
    ''' header row of load numbers follows, then one row per pale with its PalKraft value for each
    ''' load, rounded to a whole number. Rows after the first block end with a trailing semicolon.
    ''' </summary>
    Public Sub WritePalkrafter2Skv(ByVal szFilePath As String)
        Dim File As New clsFileXMLBuffert
        Dim PaleNr As Integer
        Dim Lkma As Integer
        Dim value As Single

        Dim row As String = "Pålgeometri;xKrd;yKrd" 'Anpassa rubriken vid behov för att få med omx & omy som dom redan skrivs ut
        File.AdRow(row)
        For Each pale As clsPale In clsPalFile.List
            PaleNr = pale.Id + 1
            row = PaleNr.ToString("0") + ";" + pale.xcrd.txt + ";" + pale.ycrd.txt
            File.AdRow(row)
        Next

        row = "Påle/Last nr;"
        For Lkma = 0 To Lasterfile.Antal - 1
            row += (Lkma + 1).ToString("0") + ";"
        Next
        File.AdRow(row)

        For Each pale As clsPale In clsPalFile.List
            PaleNr = pale.Id + 1
            row = PaleNr.ToString("0") + ";"
            For Lkma = 0 To Lasterfile.Antal - 1
                ' PalKraft takes the load first and the pale second, both one-based.
                PalKraft(Lkma + 1, PaleNr, value)
                row += value.ToString("0") + ";"
            Next
            File.AdRow(row)
        Next

        File.FilePath = szFilePath
        File.WriteFile()
    End Sub

    ''' <summary>
    ''' Loads a fixed example: one type with GrTyp "K", ten pales with slopes and angles, one load
    ''' and the non-plan mode. It then pushes all input to the store. Only the type list is cleared;
    ''' the pales and the load are appended to whatever the lists already hold. Calc is not run
    ''' here.
    ''' </summary>
    Public Sub Testdata()
        Plan.ValueJN = "N"

        clsPalDataFile.List.Clear()
        Dim PalData As New clsPalData

        PalData.Em.num = 30
        PalData.Gm.num = 12
        PalData.lengd.num = 10
        PalData.BX.num = 0.27
        PalData.BY.num = 0.27
        PalData.kd.num = 200
        PalData.GrTyp.Value = "K"

        Paldatafile.Add(PalData)

        Dim pale As New clsPale
        pale.Lutning.num = 4.55
        pale.Alpha.num = 0
        pale.xcrd.num = 1.31
        pale.ycrd.num = -0.81
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 0.0
        pale.Alpha.num = 0
        pale.xcrd.num = 1.45
        pale.ycrd.num = -0.08
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 4.55
        pale.Alpha.num = 0
        pale.xcrd.num = 1.31
        pale.ycrd.num = 0.64
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 4.17
        pale.Alpha.num = 270
        pale.xcrd.num = 0.47
        pale.ycrd.num = -0.9
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 5.0
        pale.Alpha.num = 90
        pale.xcrd.num = 0.65
        pale.ycrd.num = 0.79
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 4.55
        pale.Alpha.num = 270
        pale.xcrd.num = -0.52
        pale.ycrd.num = -1.03
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 5.0
        pale.Alpha.num = 90
        pale.xcrd.num = -0.4
        pale.ycrd.num = 0.8
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 3.85
        pale.Alpha.num = 180
        pale.xcrd.num = -1.27
        pale.ycrd.num = -1.2
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 0.0
        pale.Alpha.num = 0
        pale.xcrd.num = -1.42
        pale.ycrd.num = 0.09
        Palfile.Add(pale)
        pale = New clsPale
        pale.Lutning.num = 3.33
        pale.Alpha.num = 180
        pale.xcrd.num = -1.13
        pale.ycrd.num = 0.67
        Palfile.Add(pale)


        ' This single load sets only NEdx, NEdy, NEdz and MEdy; the other components keep their
        ' defaults.
        Dim Last As New clsLast
        Last.NEdx.num = -75
        Last.NEdy.num = -98
        Last.NEdz.num = 1940
        Last.MEdy.num = 685
        clsLasterFile.List.Add(Last)
        SetIndataParamAll()
    End Sub
    ''' <summary>
    ''' Returns hover text for the point (x, y). drawObjects is searched from last to first, so the
    ''' object drawn on top wins. The point is made relative to each object's lxstart and lzstart
    ''' and tested with Klickad. Only geometry objects give text, built from the pale at the
    ''' object's Id and its type at Key.num. A geometry hit of any other type lets the search go on
    ''' to lower objects. Nothing is returned when no object matches.
    ''' </summary>
    Function MouseMove(ByVal x As Single, ByVal y As Single,
                       ByRef drawObjects As System.Collections.Generic.List(Of clsDrawObject)) As String


        Dim ix, iy As Integer
        Dim PNr As String = Nothing
        Dim PLengd As String = Nothing
        Dim LFri As String = Nothing
        Dim Alpha As String = Nothing
        Dim Insp As String = Nothing

        For i As Integer = drawObjects.Count - 1 To 0 Step -1
            ' CInt rounds to the nearest integer, halves to even, before the hit test.
            ix = CInt(x - drawObjects(i).lxstart)
            iy = CInt(y - drawObjects(i).lzstart)
            If drawObjects(i).Klickad(ix, iy) Then
                If drawObjects(i).bGeometri Then
                    ' For a geometry object, Id is the zero-based pale index, so the text shows Id
                    ' + 1.
                    Dim pale As clsPale = clsPalFile.List(drawObjects(i).Id)
                    Dim paldata As clsPalData = clsPalDataFile.List(pale.Key.num)
                    PNr = "Påle=" & (drawObjects(i).Id + 1).ToString
                    ' A pale's own length takes precedence over its type's length, as it does in
                    ' PALBER.
                    If pale.IsLengdDefined Then
                        PLengd = " L=" & pale.Length.txt
                    Else
                        PLengd = " L=" & paldata.lengd.txt
                    End If
                    LFri = " Lf=" & paldata.LFri.txt
                    Alpha = " Alpha=" & pale.Alpha.txt
                    Insp = " Insp=" & paldata.Insp.cValueJN
                    Select Case paldata.GetTyp
                        Case PalTyper.Rektangular
                            Return PNr & Alpha & Insp & " Bx=" & paldata.BX.txtmm & " By=" & paldata.BY.txtmm & PLengd & LFri
                        Case PalTyper.Cirkular
                            Return PNr & Alpha & Insp & " Diam=" & paldata.BX.txtmm & PLengd & LFri
                        Case PalTyper.Generell
                            Return PNr & Alpha & Insp & " Ix=" & paldata.Ix.txt & PLengd & LFri
                    End Select

                End If
            End If
        Next i
        Return Nothing
    End Function
    ''' <summary>
    ''' Overwrites the file with a header and then one CSV row per pale and load, built through
    ''' clsPalExport. Each row joins the pale's geometry and type data, the eight MAXVM values and
    ''' six displacements. Any exception closes the writer and shows a message box, and a partly
    ''' written file stays on disk.
    ''' </summary>
    Public Sub Export2csv(ByVal szFilePath As String, ByVal zmax As Single)
        Dim PalExport As New clsPalExport

        Dim pz(6), lp(6), dm(M) As Single
        Dim lengd As Single
        Dim fs As IO.StreamWriter = Nothing
        Dim Ppd As clsPalData

        Try
            fs = My.Computer.FileSystem.OpenTextFileWriter(szFilePath, False)

            ' Needs at least one pale; with an empty list this index throws, and control passes to
            ' the Catch.
            Ppd = clsPalDataFile.List(clsPalFile.List(0).Key.num)
            lengd = Ppd.lengd.num


            ' The header length is the first pale's type length or any longer length a pale
            ' defines itself.
            For Each pale As clsPale In clsPalFile.List
                If (pale.IsLengdDefined) Then
                    lengd = Math.Max(pale.Length.num, lengd)
                End If
            Next

            ' Only the first entry of PalTypDataFile shapes the header, whichever types the pales
            ' use.
            PalExport.SetAntalkrd(PalTypDataFile.Item(0), lengd, zmax)

            fs.WriteLine(PalExport.MkCsvHead())
            Dim Pale_Id As Integer

            For Each pale As clsPale In clsPalFile.List
                For iLast = 1 To Lasterfile.Antal()
                    PalExport.LastId = iLast
                    Ppd = clsPalDataFile.List(pale.Key.num)
                    Dim lengd2 = Ppd.lengd.num
                    If pale.IsLengdDefined Then
                        lengd2 = pale.Length.num
                    End If

                    PalExport.SetPale(pale.Id + 1, pale.Alpha.num, pale.xcrd.num, pale.ycrd.num, pale.zcrd.num, pale.Lutning.num, lengd2)
                    ' Looks up the type directly by Key.num, the same lookup GetPalTypData makes
                    ' from the pale number.
                    PalExport.SetPaltypData(Me.PalTypDataFile.Item(pale.Key.num))
                    Pale_Id = pale.Id + 1
                    ' Both Load calls take the one-based pale number and the load number. pz and
                    ' lp are sized 0..6, like the arrays PALBER saves.
                    PalKrafter.Load(Pale_Id, iLast, pz)
                    Dim TypData = GetPalTypData(Pale_Id)
                    ' MAXVM expands the six stored components into the eight values in dm, which
                    ' is sized by the class constant M.
                    MAXVM(TypData, pz, dm)
                    PalExport.SetKrafter(dm)
                    PalDeformationer.Load(Pale_Id, iLast, lp)
                    PalExport.SetDeformationer(lp)
                    fs.WriteLine(PalExport.MkCsv())

                Next
            Next
            fs.Close()

        Catch ex As Exception
            If fs IsNot Nothing Then fs.Close()
            ' The writer is closed before the message appears, so the file is released even on
            ' failure.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Rymdpålgrupp : Export till fil")
        End Try

    End Sub
    ''' <summary>
    ''' For each pale it reads its data and builds three matrices: the local stiffness KQ (GENKQ),
    ''' the position matrix CQ (GENCQ) and the direction matrix AQ (GENAQ). It forms EQ = CQ·AQ and
    ''' adds EQ·KQ·EQᵀ into the group matrix GT. Each load's six values fill a column of FLQ. After
    ''' PALCEN and LES, each column of SFLQ is saved as the group result for that load. A second
    ''' pass rebuilds each pale's matrices and saves EQᵀ·SFLQ and KQ times that for each pale and
    ''' load.
    ''' </summary>
    Public Sub PALBER(ByRef NPALE As Integer, ByRef NLAST As Integer, ByRef PLAN As Boolean)

        Dim NDOF As Integer = 6
        Dim INSP As Integer                       'Inspänd ände
        Dim pale_last_syst_sorting As Integer
        Dim LENGD As Single
        Dim KVOT As Single
        Dim LFRI As Single
        Dim LUTA As Single
        Dim ALPHA As Single
        Dim IX As Single
        Dim JX As Single
        Dim X1F As Single
        Dim X3F As Single
        Dim X5F As Single
        Dim FX, FY, FZ As Single
        Dim KD As Single
        Dim EM As Single
        Dim BX As Single
        Dim BY As Single

        ' Every matrix spans 0..6 but is used only from index 1, so row and column 0 stay zero;
        ' MATGGR and MATTRN use the same convention.
        Dim KQ(NDOF, NDOF) As Single
        Dim CQ(NDOF, NDOF) As Single
        Dim AQ(NDOF, NDOF) As Single
        Dim EQ(NDOF, NDOF) As Single
        Dim EQT(NDOF, NDOF) As Single
        Dim KEQT(NDOF, NDOF) As Single
        Dim EKQ(NDOF, NDOF) As Single
        Dim DIAM As Single
        Dim AREA As Single
        '18/6-01
        'Ändring Påleplacering x och y omkastad
        Dim XB As Single, YB As Single, ZB As Single
        Dim GM As Single
        Dim efq(NDOF) As Single
        Dim FQ(NDOF) As Single
        Dim CPHI As Double
        Dim TYP As String = vbNullString
        Dim GT(NDOF, NDOF) As Double
        ' NLAST must not exceed 800, the column bound of FLQ and SFLQ.
        Dim FLQ(NDOF, 800) As Double
        Dim SFLQ(NDOF, 800) As Double
        Dim FELT As String = vbNullString
        ' This local M is the pale loop counter and hides the class constant M = 8 inside PALBER.
        Dim I, J, K, L, M, N As Integer

        ' The stores are cleared first, so the Save calls below fill them afresh.
        PalGruppDeformationer.Clear()
        PalDeformationer.Clear()
        PalKrafter.Clear()

        'Sätt matrisen O-ställd
        System.Array.Clear(GT, 0, GT.Length)

        ' GT was zeroed just above, so the sum over pales starts at zero. BEDD and NH get per-pale
        ' values from PalTyper701, and GENKQ sets LELI.
        Dim BEDD As Single, NH As Single, LELI As Single

        'LOOP FÖR PÅLGEOMETRIBERÄKNING AV PÅLPLAN
        For M = 1 To NPALE

            'LÄSS IN DATA FÖR PÅLE NUMBER M FRÅN DATORMINNET
            Palar701(M, pale_last_syst_sorting, ALPHA, XB, YB, ZB, LUTA, LENGD)
            ' Reads the type values for this pale. When the pale has no length of its own, the
            ' KVOT returned here becomes LENGD.
            PalTyper701(pale_last_syst_sorting, TYP, INSP, EM, GM, BX, BY, AREA, IX, JX, KVOT, LFRI, FELT, BEDD, NH, "LOAD")
            If Not clsPale.IsLengdDefined(LENGD) Then LENGD = KVOT
            ' For circular and rectangular types, PALDAT overwrites IX, JX, AREA and DIAM from BX
            ' and BY; for general sections it sets only DIAM.
            PALDAT(TYP, EM, BX, BY, DIAM, GM, IX, JX, AREA, KD, LENGD)
            ' GENKQ divides by LENGD for GX and GZ, so it needs the final length; a zero length
            ' gives infinite terms.
            GENKQ(M, PLAN, FELT, DIAM, EM, GM, IX, JX, AREA, BEDD, NH, LENGD, LFRI, INSP, LELI, KQ)

            GENCQ(INSP, XB, YB, ZB, CQ)

            GENAQ(LUTA, ALPHA, AQ)

            ' EQ = CQ·AQ: direction first, then position. The order matters because matrix
            ' products do not commute.
            MATGGR(NDOF, NDOF, NDOF, CQ, AQ, EQ)

            MATTRN(NDOF, NDOF, EQ, EQT)

            ' Together with the next product this gives EKQ = EQ·KQ·EQᵀ, the pale's stiffness at
            ' the common origin; KEQT holds the intermediate KQ·EQᵀ.
            MATGGR(NDOF, NDOF, NDOF, KQ, EQT, KEQT)
            MATGGR(NDOF, NDOF, NDOF, EQ, KEQT, EKQ)


            For L = 1 To NDOF
                For J = 1 To NDOF
                    ' Summing every pale's EKQ gives the group matrix GT.
                    GT(L, J) = GT(L, J) + EKQ(L, J)
                Next J
            Next L

        Next M
        'SLUT LOOP FÖR BERÄKNING AV PÅLGEOMETRI

        'START OF LOOP DO 200 FOR LOAD CALCULATIONS
        'LÄSS IN LASTKRAFTER OCH PUTTA IN I EN MATRIS
        '=============================================
        For N = 1 To NLAST
            ' Each load becomes a column of FLQ in the order X1F, X3F, X5F, FX, FY, FZ.
            ' Debug.Print output appears only in builds with DEBUG defined.
            Laster701(N, X1F, X3F, X5F, FX, FY, FZ)
            Debug.Print(N & vbTab & X1F & vbTab & X3F & vbTab & X5F & vbTab & FX & vbTab & FY & vbTab & FZ)
            FLQ(1, N) = X1F
            FLQ(2, N) = X3F
            FLQ(3, N) = X5F
            FLQ(4, N) = FX
            FLQ(5, N) = FY
            FLQ(6, N) = FZ
        Next N
        'LÖS EKVATIONERNA
        PALCEN(GT)
        ' LES gets GT and all NLAST load columns at once and leaves its result in SFLQ; PALCEN is
        ' called on GT just before it.
        LES(NDOF, NLAST, GT, FLQ, SFLQ)

        'SPARA RESULTAT =======================================
        For J = 1 To NLAST
            ' Each SFLQ column is copied to Single and saved as the group result for load J.
            For I = 1 To NDOF
                efq(I) = CSng(SFLQ(I, J))
            Next I
            PalGruppDeformationer.Save(J, efq)
        Next J
        'GENOMFÖR LOOP DO 400 FÖR BERÄKNING AV PÅLKRAFT
        '=============================================
        For M = 1 To NPALE
            'LÄSS IN DATA FÖR PÅLE NUMBER M FRÅN DATORMINNET
            Palar701(M, pale_last_syst_sorting, ALPHA, XB, YB, ZB, LUTA, LENGD)
            ' Per-pale matrices from the first pass are not kept, so the same calls rebuild them
            ' here. These steps must stay in step with the first loop, or the pale results will
            ' not match the assembled GT.
            PalTyper701(pale_last_syst_sorting, TYP, INSP, EM, GM, BX, BY, AREA, IX, JX, KVOT, LFRI, FELT, BEDD, NH, "LOAD")
            If Not clsPale.IsLengdDefined(LENGD) Then LENGD = KVOT
            PALDAT(TYP, EM, BX, BY, DIAM, GM, IX, JX, AREA, KD, LENGD)

            GENKQ(M, PLAN, FELT, DIAM, EM, GM, IX, JX, AREA, BEDD, NH, LENGD, LFRI, INSP, LELI, KQ)

            GENCQ(INSP, XB, YB, ZB, CQ)

            GENAQ(LUTA, ALPHA, AQ)

            MATGGR(NDOF, NDOF, NDOF, CQ, AQ, EQ)
            MATTRN(NDOF, NDOF, EQ, EQT)

            ' For each load, the pale displacements efq = EQᵀ·(column K of SFLQ) are saved, and
            ' then the forces FQ = KQ·efq. Both sums run in Double before the cast to Single.
            For K = 1 To NLAST
                For L = 1 To NDOF
                    CPHI = 0.0
                    For I = 1 To NDOF
                        CPHI += EQT(L, I) * SFLQ(I, K)
                    Next I
                    efq(L) = CSng(CPHI)
                Next L

                PalDeformationer.Save(M, K, efq)

                For L = 1 To NDOF
                    CPHI = 0.0
                    For I = 1 To NDOF
                        CPHI += KQ(L, I) * efq(I)
                    Next I
                    FQ(L) = CSng(CPHI)
                Next L

                PalKrafter.Save(M, K, FQ)
                Debug.Print(M & vbTab & K & vbTab & FQ(1) & vbTab & FQ(2) & vbTab & FQ(3) & vbTab & FQ(4) & vbTab & FQ(5) & vbTab & FQ(6))
            Next K

        Next M
        'SLUT LOOP FÖR PÅLKRAFTER

    End Sub
    ''' <summary>
    ''' Builds the position matrix. The first three diagonal entries are 1 and the rotational
    ''' diagonal is Inspand. Rows 4..6, columns 1..3 hold the skew matrix of (Z1, Z2, Z3), so those
    ''' rows add the cross product of the position with the first three components. Example: Z = (1,
    ''' 0, 0) and a second component of 1 give 1 in row 6. With Inspand 0 the rotational diagonal
    ''' vanishes, but the lever-arm terms stay.
    ''' </summary>
    Public Sub GENCQ(ByRef Inspand As Integer, ByRef Z1 As Single, ByRef Z2 As Single, ByRef Z3 As Single, ByRef CQ(,) As Single)
        Dim i As Integer
        Array.Clear(CQ, 0, CQ.Length)
        For i = 1 To 6
            CQ(i, i) = 1.0!
        Next i
        CQ(4, 4) = Inspand
        CQ(5, 5) = Inspand
        CQ(6, 6) = Inspand
        CQ(4, 2) = -Z3
        CQ(4, 3) = Z2
        CQ(5, 1) = Z3
        CQ(5, 3) = -Z1
        CQ(6, 1) = -Z2
        CQ(6, 2) = Z1
    End Sub

    ''' <summary>
    ''' Builds the direction matrix from the slope LUTA and the angle ALPHA in degrees, with GAMMA =
    ''' atan(1/LUTA). COSX gets sin(GAMMA) and SINX gets cos(GAMMA). Example: LUTA 4.55 gives GAMMA
    ''' ≈ 0.216, SINX ≈ 0.977 and COSX ≈ 0.215; with ALPHA 0 the third column is (0.215, 0, 0.977).
    ''' The same 3×3 block is copied into rows and columns 4..6.
    ''' </summary>
    Public Sub GENAQ(ByRef LUTA As Single, ByRef ALPHA As Single, ByRef AQ(,) As Single)
        Dim SINA As Double, COSX As Double, SINX As Double
        Dim GAMMA As Double, COSA As Double

        Const RADIAN As Double = 0.0174532925199433

        Array.Clear(AQ, 0, AQ.Length)
        'BERÄKNA VINKLARNA
        If LUTA = 0 Then
            ' A slope of 0 is taken as upright: SINX becomes 1 and COSX 0, which avoids dividing
            ' by zero in 1/LUTA.
            GAMMA = 0.0
        Else
            GAMMA = Math.Atan(1 / LUTA)
        End If
        COSX = Math.Sin(GAMMA)
        SINX = Math.Cos(GAMMA)
        SINA = Math.Sin(ALPHA * RADIAN)
        ' Tiny values from angles such as 90 or 180 degrees are set to exactly zero, so AQ holds
        ' clean zeros.
        If Math.Abs(SINA) < 0.0000001 Then SINA = 0.0
        COSA = Math.Cos(ALPHA * RADIAN)
        If Math.Abs(COSA) < 0.0000001 Then COSA = 0.0

        AQ(1, 1) = CSng(SINX * COSA)
        AQ(1, 2) = CSng(-SINA)
        AQ(1, 3) = CSng(COSX * COSA)
        AQ(2, 1) = CSng(SINX * SINA)
        AQ(2, 2) = CSng(COSA)
        AQ(2, 3) = CSng(COSX * SINA)
        AQ(3, 1) = CSng(-COSX)
        AQ(3, 2) = 0.0!
        AQ(3, 3) = CSng(SINX)
        For I = 1 To 3
            For J = 1 To 3
                AQ(3 + I, 3 + J) = AQ(I, J)
            Next J
        Next I
    End Sub

    Public Sub GENKQ(ByRef IPALE As Integer, ByRef PLAN As Boolean, ByRef GRTYP As String,
                     ByRef DIAM As Single, ByRef EM As Single, ByRef GM As Single, ByRef I As Single,
                     ByRef J As Single, ByRef AREA As Single, ByRef BEDD As Single,
                     ByRef NH As Single, ByRef LENGD As Single, ByRef LFRI As Single,
                     ByRef Inspand As Integer, ByRef LELI As Single, ByRef KQ(,) As Single)
        Dim EI As Single, EX As Single = 0, EY As Single = 0, EZ As Single = 0, GX As Single
        Dim GZ As Single

        EI = EM * I
        Select Case GRTYP
            Case "F"
                ' Example: EI 1000 and NH 10 give 1.8·100^0.2 ≈ 4.52. EX is then 12·EI/LELI³ with
                ' Inspand 1 and 3·EI/LELI³ with Inspand 0.
                LELI = CSng(1.8 * (EI / NH) ^ 0.2)
                EX = (1 + 3 * Inspand) * 3 * EI / LELI ^ 3
                EY = 4 * Inspand * EI / LELI
                EZ = 6 * Inspand * EI / LELI ^ 2
                GX = AREA * EM / LENGD
                GZ = Inspand * J * GM / LENGD
            Case "K"
                ' A LFRI below 0.01 in size counts as zero and uses the closed forms. Otherwise Z
                ' = LFRI/LELI enters the shared factor e1. At Z = 0 the second branch reduces to
                ' the first: e1 = 2·EI/3 and EX = 2·(1+Inspand)·EI/LELI³.
                If Math.Abs(LFRI) < 0.01 Then
                    LELI = CSng((4 * EI / BEDD) ^ 0.25)
                    EX = (1 + Inspand) * 2 * EI / LELI ^ 3
                    EY = 2 * Inspand * EI / LELI
                    EZ = 2 * Inspand * EI / LELI ^ 2
                    GX = AREA * EM / LENGD
                    GZ = Inspand * J * GM / LENGD
                Else
                    Dim Z As Single
                    Dim e1 As Single
                    LELI = CSng((4 * EI / BEDD) ^ 0.25)
                    Z = LFRI / LELI
                    e1 = CSng(2 * EI / (3 + 6 * Z + 6 * Z ^ 2 + 2 * (1 + Inspand) * Z ^ 3 + Inspand * Z ^ 4))
                    EX = CSng(3 * (1 + Inspand * (1 + 2 * Z)) * e1 / LELI ^ 3)
                    EY = CSng(Inspand * (3 + 6 * Z + 6 * Z ^ 2 + 2 * Z ^ 3) * e1 / LELI)
                    EZ = CSng(3 * Inspand * (1 + 2 * Z + Z ^ 2) * e1 / LELI ^ 2)
                    GX = AREA * EM / LENGD
                    GZ = Inspand * J * GM / LENGD
                End If
            Case "I"
                LELI = 0
                ' Uses LENGD instead of LELI. Example: EI 1000 and LENGD 10 give EX 3, EY 300 and
                ' EZ 30. With any Inspand other than 1, all three are zero.
                If Inspand = 1 Then
                    EX = CSng(3 * EI / LENGD ^ 3)
                    EY = 3 * EI / LENGD
                    EZ = CSng(3 * EI / LENGD ^ 2)
                Else
                    EX = 0
                    EY = 0
                    EZ = 0
                End If
                GX = AREA * EM / LENGD
                GZ = Inspand * J * GM / LENGD
        End Select
        ' KQ is cleared first because only the listed entries are written. In plan mode the
        ' entries for degrees 2, 4 and 6 stay zero.
        Array.Clear(KQ, 0, KQ.Length)
        If PLAN Then
            KQ(1, 1) = EX
            KQ(1, 5) = EZ
            KQ(3, 3) = GX
            KQ(5, 5) = EY
            KQ(5, 1) = EZ
        Else
            KQ(1, 1) = EX
            KQ(1, 5) = EZ
            KQ(2, 2) = EX
            ' The coupling between 2 and 4 carries the opposite sign to the coupling between 1 and
            ' 5.
            KQ(2, 4) = -EZ
            KQ(3, 3) = GX
            KQ(4, 2) = -EZ
            KQ(4, 4) = EY
            KQ(5, 5) = EY
            KQ(5, 1) = EZ
            KQ(6, 6) = GZ
        End If

    End Sub

    ''' <summary>
    ''' Derives section values by type. Example with BX = BY = 0.27: circular gives IX ≈ 2.61e-4,
    ''' AREA ≈ 0.0573 and JX ≈ 5.21e-4. Rectangular gives IX ≈ 4.43e-4, AREA 0.0729, an equal-area
    ''' DIAM ≈ 0.305 and JX ≈ 1.21e-3. Generell sets only DIAM, so IX, JX and AREA keep the values
    ''' passed in. EM, GM, K and L are never changed.
    ''' </summary>
    Public Sub PALDAT(ByRef ePaltyp As PalTyper, ByRef EM As Single, ByRef BX As Single, ByRef BY As Single,
                      ByRef DIAM As Single, ByRef GM As Single, ByRef IX As Single, ByRef JX As Single,
                      ByRef AREA As Single, ByRef K As Single, ByRef L As Single)
        Select Case ePaltyp
            Case PalTyper.Cirkular
                IX = CSng(Math.PI * BX ^ 4 / 64.0)
                AREA = CSng(Math.PI * BX ^ 2 / 4.0)
                DIAM = BX
                JX = CSng(0.098 * DIAM ^ 4)
            Case PalTyper.Rektangular
                IX = CSng(BX * (BY ^ 3) / 12.0)
                AREA = BX * BY
                DIAM = CSng(Math.Sqrt(AREA / Math.PI * 4))
                JX = CSng(0.14 * DIAM ^ 4)
            Case PalTyper.Generell
                DIAM = BX
        End Select

    End Sub

    ''' <summary>
    ''' Writes MATC = MATA·MATB for 1-based sizes M×N and N×R, summing in Single. MATC must be a
    ''' different array from both inputs, because entries are written while the inputs are still
    ''' being read. Example: row (1, 2) times column (3, 4) gives 11.
    ''' </summary>
    Public Sub MATGGR(ByRef M As Integer, ByRef N As Integer, ByRef R As Integer, ByRef MATA(,) As Single, ByRef MATB(,) As Single, ByRef MATC(,) As Single)
        Dim I, J, K As Integer
        Dim SUM As Single
        For I = 1 To M
            For K = 1 To R
                SUM = 0.0
                For J = 1 To N
                    SUM = SUM + MATA(I, J) * MATB(J, K)
                Next J
                MATC(I, K) = SUM
            Next K
        Next I

    End Sub

    ''' <summary>
    ''' Writes the transpose of MATA into MATB for the 1-based M by N block. MATB must not be MATA,
    ''' or entries would be overwritten before they are copied.
    ''' </summary>
    Public Sub MATTRN(ByRef M As Integer, ByRef N As Integer, ByRef MATA(,) As Single, ByRef MATB(,) As Single)
        'This macro calculates the transpose of the matrix [n,m] giving [m,n] from the 
        'matrix [m,n].
        'calculated. Matrix A is the input, MATB the result
        Dim I As Integer
        Dim J As Integer
        For I = 1 To M
            For J = 1 To N
                MATB(J, I) = MATA(I, J)
            Next J
        Next I

    End Sub

    ''' <summary>
    ''' Expands the six stored components FQS(1..6) into eight values FQ(1..8). FQ(1) and FQ(2) are
    ''' copies, FQ(3) is their resultant, components 3 to 5 move to FQ(4..6), and FQ(8) takes
    ''' component 6. FQ(7) is the resultant of components 4 and 5 for isInspand types. Otherwise it
    ''' is 0.43·FQ(3)·Li for "F", 0.32·FQ(3)·Le for "K" and 0 for the rest. Example: 3 and 4 give
    ''' FQ(3) = 5, and with "F" and Li = 2, FQ(7) = 4.3.
    ''' </summary>
    Public Sub MAXVM(ByRef PalTypData As clsPalTypData, ByRef FQS() As Single, ByRef FQ() As Single)
        'REM karakteristiska värden
        FQ(1) = FQS(1)
        FQ(2) = FQS(2)
        FQ(3) = CSng(Math.Sqrt(FQS(1) ^ 2 + FQS(2) ^ 2))
        FQ(4) = FQS(3)
        FQ(5) = FQS(4)
        FQ(6) = FQS(5)
        If PalTypData.isInspand Then
            FQ(7) = CSng(Math.Sqrt(FQS(4) ^ 2 + FQS(5) ^ 2))
        Else
            If PalTypData.Grtyp = "F" Then
                FQ(7) = CSng((0.43 * FQ(3)) * PalTypData.Li)
            Else
                If PalTypData.Grtyp = "K" Then
                    FQ(7) = CSng((0.32 * FQ(3)) * PalTypData.Le)
                Else
                    FQ(7) = 0
                End If
            End If
        End If
        FQ(8) = FQS(6)
    End Sub

    ''' <summary>
    ''' Fills fPalKraft(0 .. lNLast-1) with FQ(4) for one pale over all loads. The output is
    ''' zero-based while the pale and load numbers are one-based, and the array must hold at least
    ''' lNLast entries.
    ''' </summary>
    Public Sub GetPalKrafter(ByRef cGrTyp As String, ByRef lNLast As Integer, ByRef Pale_Id_base_1 As Integer, ByRef fPalKraft() As Single)
        Const M = 8                     'Kolumngränd max(matrisberäkningarna)
        Dim fm(M) As Single, fms(6) As Single
        Dim iLast As Integer

        Dim TypData As clsPalTypData
        For iLast = 1 To lNLast
            PalKrafter.Load(Pale_Id_base_1, iLast, fms)
            TypData = GetPalTypData(Pale_Id_base_1)
            MAXVM(TypData, fms, fm)
            fPalKraft(iLast - 1) = fm(4)

        Next iLast
    End Sub

    ''' <summary>
    ''' Combines loads with factors: Pz(ipale) is the sum over loads of FQ(4)·Fakt(iLast), and both
    ''' arrays are one-based. Example: values 100 and 50 with factors 1.35 and 1.5 give 210. Each Pz
    ''' is reset before its sum starts.
    ''' </summary>
    Public Sub CalcPalKrafter(ByRef cGrTyp As String, ByRef lAntaLaster As Integer, ByRef lAntalPalar As Integer,
                              ByRef Fakt() As Single, ByRef Pz() As Single)
        Const M = 8                     'Kolumngränd max(matrisberäkningarna)
        Dim fm(M) As Single, fms(6) As Single
        Dim ipale, iLast As Integer

        Dim TypData As clsPalTypData
        For ipale = 1 To lAntalPalar
            Pz(ipale) = 0.0!
            For iLast = 1 To lAntaLaster
                PalKrafter.Load(ipale, iLast, fms)
                TypData = GetPalTypData(ipale)
                MAXVM(TypData, fms, fm)
                Pz(ipale) += fm(4) * Fakt(iLast)
            Next iLast
        Next ipale
    End Sub
    ''' <summary>
    ''' The argument order is load, then pale; GetFz takes pale, then load.
    ''' </summary>
    Public Sub PalKraft(ByRef lLast As Integer, ByRef Pale_Id_base_1 As Integer, ByRef fKraft As Single)
        fKraft = PalKrafter.GetFz(Pale_Id_base_1, lLast)
    End Sub
    ''' <summary>
    ''' Maps a one-based pale number to its list entry and then, by Key.num, to the entry Calc
    ''' built. It throws for numbers outside 1..Count and before Calc has filled PalTypDataFile.
    ''' </summary>
    Function GetPalTypData(ByVal Pale_Id_base_1 As Integer) As clsPalTypData
        Return PalTypDataFile(clsPalFile.List(Pale_Id_base_1 - 1).Key.num)
    End Function

    ''' <summary>
    ''' Returns Length.num as stored; the report routines pass it to SetLengd along with the type
    ''' data.
    ''' </summary>
    Function GetPalLength(ByVal Pale_Id_base_1 As Integer) As Single
        Return clsPalFile.List(Pale_Id_base_1 - 1).Length.num
    End Function

    '------------------------------------------------------------------------------------------------
    'Funktioner för rapportutskrift
    '------------------------------------------------------------------------------------------------
    Public Sub Indata()


        ' Writes the input part of the report. It prints the title, three type tables filtered by
        ' Typ "R", "C" and "G", the pale geometry and the loads, each table between BeginTable and
        ' EndTable. The type counter i advances for every type, not only printed ones. The number
        ' shown is therefore the position in the whole type list, which matches Key.num + 1 in the
        ' geometry table.
        Dim i As Integer

        Dim rubindata(2) As String
        Dim rubEC5b(2) As String
        Dim rubEC5c(2) As String
        Dim rubEC5d(2) As String
        Dim rubPale(2) As String
        Dim rubL_t(3) As String

        rubindata(0) = "Rymdpålgrupp..................................................@"
        rubindata(1) = "Systemdata....................................................@"
        rubindata(2) = "Vertikalt avstånd till lastangrepp................. --.--"

        caeApp.Doc.AddRub(rubindata(0))
        caeApp.Doc.AddRows(2)
        caeApp.Doc.AddText(rubindata(1))
        caeApp.Doc.AddRows(1)

        rubEC5b(0) = "Retangulära påltyper..............................@"
        rubEC5b(1) = "Data Insp    E     G    bx   by   Längd Lfri    kd   nh"
        rubEC5b(2) = " nr         GPa   GPa   mm   mm     m     m    kPa  MN/m3"
        i = 0
        caeApp.Doc.BeginTable(5)
        For Each PalData As clsPalData In clsPalDataFile.List
            If PalData.Typ.Value = "R" Then
                ' Headings are written only when PrintHeading returns True. A table with no
                ' matching types never reaches this call and prints nothing.
                If caeApp.Doc.PrintHeading(1) Then
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubEC5b(0))
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubEC5b(1))
                    caeApp.Doc.AddText(rubEC5b(2))
                End If
                ' The descriptor lists differ by GrTyp. "F" adds a 6X spacer before nh, "K" writes
                ' kd instead, and other types stop after Lfri.
                Select Case PalData.GrTyp.Value
                    Case "F"
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F6.1", "F6.1", "F6.0", "F6.0", "F6.2", "F6.2", "6X", "F6.0"},
                                           New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.numbase, PalData.Gm.numbase, PalData.BX.nummm, PalData.BY.nummm,
                                            PalData.lengd.num, PalData.LFri.num, PalData.nh.num})
                    Case "K"
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F6.1", "F6.1", "F6.0", "F6.0", "F6.2", "F6.2", "F6.0"},
                                            New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.numbase, PalData.Gm.numbase, PalData.BX.nummm, PalData.BY.nummm,
                                            PalData.lengd.num, PalData.LFri.num, PalData.kd.num})
                    Case Else
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F6.1", "F6.1", "F6.0", "F6.0", "F6.2", "F6.2"},
                                            New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.numbase, PalData.Gm.numbase, PalData.BX.nummm, PalData.BY.nummm,
                                            PalData.lengd.num, PalData.LFri.num})
                End Select
            End If
            i += 1
        Next

        caeApp.Doc.EndTable()

        rubEC5c(0) = "Cirkulära påltyper..............................@"
        rubEC5c(1) = "Data Insp    E     G    d   Längd Lfri   kd    nh "
        rubEC5c(2) = " nr         GPa   GPa   mm    m     m   kPa  MN/m3"
        i = 0
        caeApp.Doc.BeginTable(5)
        For Each PalData As clsPalData In clsPalDataFile.List
            If PalData.Typ.Value = "C" Then
                If caeApp.Doc.PrintHeading(1) Then
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubEC5c(0))
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubEC5c(1))
                    caeApp.Doc.AddText(rubEC5c(2))
                End If
                Select Case PalData.GrTyp.Value
                    Case "F"
                        ' Circular rows leave out BY and one F6.1 descriptor compared with the
                        ' rectangular table.
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F6.1", "F6.1", "F6.0", "F6.2", "F6.2", "6X", "F6.0"},
                                             New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.numbase, PalData.Gm.numbase, PalData.BX.nummm,
                                             PalData.lengd.num, PalData.LFri.num, PalData.nh.num})
                    Case "K"
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F6.1", "F6.1", "F6.0", "F6.2", "F6.2", "F6.0"},
                                             New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.numbase, PalData.Gm.numbase, PalData.BX.nummm,
                                             PalData.lengd.num, PalData.LFri.num, PalData.kd.num})
                    Case Else
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F6.1", "F6.1", "F6.0", "F6.2", "F6.2"},
                                            New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.numbase, PalData.Gm.numbase, PalData.BX.nummm,
                                            PalData.lengd.num, PalData.LFri.num})
                End Select
            End If
            i += 1
        Next

        caeApp.Doc.EndTable()

        rubEC5d(0) = "Påltyper med generelt tvärsnitt...............................@"
        rubEC5d(1) = "Data Insp   E     G      Area      I       Kv    Längd Lfri   kd     nh "
        rubEC5d(2) = " nr        GPa   GPa      mm2  *10^4mm4 *10^4mm4   m     m    kPa  MN/m3 "

        caeApp.Doc.BeginTable(5)
        i = 0
        For Each PalData As clsPalData In clsPalDataFile.List
            If PalData.Typ.Value = "G" Then
                If caeApp.Doc.PrintHeading(1) Then
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubEC5d(0))
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubEC5d(1))
                    caeApp.Doc.AddText(rubEC5d(2))
                End If
                Select Case PalData.GrTyp.Value
                    Case "F"
                        ' General sections print Em and Gm with .num, not .numbase, and Area, Ix
                        ' and Kv with .numbase.
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F5.1", "F6.1", "1X", "F9.0", "F9.0", "F9.0", "F6.2", "F6.2", "6X", "F6.0"},
                                             New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.num, PalData.Gm.num, PalData.Area.numbase, PalData.Ix.numbase,
                                             PalData.Kv.numbase, PalData.lengd.num, PalData.LFri.num, PalData.nh.num})
                    Case "K"
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F5.1", "F6.1", "1X", "F9.0", "F9.0", "F9.0", "F6.2", "F6.2", "F6.0"},
                                            New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.num, PalData.Gm.num, PalData.Area.numbase, PalData.Ix.numbase,
                                             PalData.Kv.numbase, PalData.lengd.num, PalData.LFri.num, PalData.kd.num})
                    Case Else
                        caeApp.Doc.AddWrite(New String() {"I3", "3X", "A", "2X", "F5.1", "F6.1", "1X", "F9.0", "F9.0", "F9.0", "F6.2", "F6.2"},
                                            New Object() {i + 1, PalData.Insp.ValueJN, PalData.Em.num, PalData.Gm.num, PalData.Area.numbase, PalData.Ix.numbase,
                                             PalData.Kv.numbase, PalData.lengd.num, PalData.LFri.num})
                End Select
            End If
            i += 1
        Next

        caeApp.Doc.EndTable()

        rubPale(0) = "Geometri......................................................@"
        rubPale(1) = "Påle      Påltyp      Alpha     x         y      Lutning  Längd"
        rubPale(2) = " nr         nr        grad      m         m        N: 1      "

        caeApp.Doc.BeginTable(5)
        i = 0
        For Each pale As clsPale In clsPalFile.List
            If caeApp.Doc.PrintHeading(1) Then
                caeApp.Doc.AddRows(1)
                caeApp.Doc.AddText(rubPale(0))
                caeApp.Doc.AddRows(1)
                caeApp.Doc.AddText(rubPale(1))
                caeApp.Doc.AddText(rubPale(2))
            End If
            ' Both branches use the same descriptors; the Else branch supplies no length value.
            If pale.IsLengdDefined Then
                caeApp.Doc.AddWrite(New String() {"I4", "T13", "I2", "T24", "F4.0", "T30", "F6.2", "T40", "F6.2", "T50", "F6.2", "T59", "F5.2"},
                                      New Object() {i + 1, pale.Key.num + 1, pale.Alpha.num, pale.xcrd.num, pale.ycrd.num, pale.Lutning.num, pale.Length.num})
            Else
                caeApp.Doc.AddWrite(New String() {"I4", "T13", "I2", "T24", "F4.0", "T30", "F6.2", "T40", "F6.2", "T50", "F6.2", "T59", "F5.2"},
                                       New Object() {i + 1, pale.Key.num + 1, pale.Alpha.num, pale.xcrd.num, pale.ycrd.num, pale.Lutning.num})
            End If
            i += 1
        Next

        caeApp.Doc.EndTable()


        rubL_t(0) = "Laster.......................................................@"
        rubL_t(1) = "    Krafter..................     Moment.....................@"
        rubL_t(2) = "Nr      PxEd      PyEd    PzEd         MxEd    MyEd     MzEd  "
        rubL_t(3) = "         kN       kN       kN          kNm     kNm      kNm "

        caeApp.Doc.BeginTable(5)
        i = 0

        For Each Last As clsLast In clsLasterFile.List

            If caeApp.Doc.PrintHeading(1) Then
                caeApp.Doc.AddRows(1)
                caeApp.Doc.AddText(rubL_t(0))
                caeApp.Doc.AddRows(1)
                caeApp.Doc.AddText(rubL_t(1))
                caeApp.Doc.AddText(rubL_t(2))
                caeApp.Doc.AddText(rubL_t(3))
            End If
            ' Load numbers are list positions plus one, the same numbering PALBER uses.
            caeApp.Doc.AddWrite(New String() {"I3", "F9.1", "F9.1", "F9.1", "3X", "F9.1", "F9.1", "F9.1"},
                New Object() {i + 1, Last.NEdx.num, Last.NEdy.num, Last.NEdz.num, Last.MEdx.num, Last.MEdy.num, Last.MEdz.num})
            i += 1
        Next

        caeApp.Doc.EndTable()

    End Sub

    ''' <summary>
    ''' Prints one row per load from PalGruppDeformationer. Each of the six values is multiplied by
    ''' 1000 for the mm and per-mille columns; for example, 0.0012 prints as 1.20. The six fields,
    ''' width 11 with two decimals, are joined into one string written after the load number.
    ''' </summary>
    Public Sub Report_Deformationer(ByRef NLAST As Integer)


        Dim lp(6) As Single
        Dim i As Integer
        Dim j As Integer
        Dim Res As String

        Dim rub2(3) As String
        rub2(0) = "Pålgruppens deformationer redovisas i plintorigo..............@"
        rub2(1) = "Last Förskjutningar.................. Rotationer promille.............."
        rub2(2) = "            x          y          z          x          y          z"
        rub2(3) = "nr         mm         mm         mm         %.         %.          %."

        caeApp.Doc.BeginTable(10)

        For i = 1 To NLAST
            If caeApp.Doc.PrintHeading(1) Then
                caeApp.Doc.AddRows(2)
                caeApp.Doc.AddText(rub2(0))
                caeApp.Doc.AddRows(1)
                caeApp.Doc.AddText(rub2(1))
                caeApp.Doc.AddText(rub2(2))
                caeApp.Doc.AddText(rub2(3))
            End If
            ' Res is reset for each load. VB string concatenation treats Nothing as an empty
            ' string.
            Res = Nothing

            PalGruppDeformationer.Load(i, lp)
            For j = 1 To 6
                Res += caeApp.Doc.Format_Flyttal(lp(j) * 1000, 11, 2)
            Next

            caeApp.Doc.AddWrite(New String() {"I3", "T5", "A"},
                                     New Object() {i, Res})


        Next
        caeApp.Doc.EndTable()
    End Sub
    ''' <summary>
    ''' Prints only when clsLoadCombFile.NonZero. For each non-zero combination, each pale gets a
    ''' row of its per-load results summed with the combination factors, followed by min and max
    ''' rows over those pales. The combination number i advances for every entry, skipped ones
    ''' included, so it matches the position in the list.
    ''' </summary>
    Public Sub Report_LoadComb(ByRef NPALE As Integer)
        Dim fms(6) As Single
        Dim i As Integer
        Dim summa As clsPalRes
        Dim res As Boolean
        Dim summa_min, summa_max As New clsPalRes
        Dim row As String, rubrik(3) As String

        rubrik(0) = "Utskrift lastkombinationer...................................@"
        rubrik(1) = "             Kraft...................  Moment........................."
        rubrik(2) = " Lkb   Påle     Vx    Vy   Vmax    N      Mx    My  Minsp Mmax     z      T "
        rubrik(3) = "  nr    nr      kN    kN    kN     kN     kNm   kNm   kNm   kNm    m      kN  "

        '--ny
        If clsLoadCombFile.NonZero Then

            caeApp.Doc.BeginTable(5)
            i = 1
            For Each LkB As clsLoadComb In clsLoadCombFile.list
                If LkB.NonZero Then
                    res = True

                    For j = 1 To NPALE
                        ' Type data and length are fetched once per pale and reused for every
                        ' factor.
                        Dim TypData = GetPalTypData(j)
                        Dim PLength As Single = GetPalLength(j)

                        If caeApp.Doc.PrintHeading(1) Then
                            caeApp.Doc.AddRows(2)
                            caeApp.Doc.AddText(rubrik(0))
                            caeApp.Doc.AddRows(1)
                            caeApp.Doc.AddText(rubrik(1))
                            caeApp.Doc.AddText(rubrik(2))
                            caeApp.Doc.AddText(rubrik(3))
                        End If
                        summa = New clsPalRes()
                        Dim lastPalKrafter As New clsPalRes
                        For Each fakt As KeyValuePair(Of clsLoadType.enumStandard, clsCombFakt) In LkB.LoadFaktors

                            ' The key's integer value is taken as the zero-based load index, so
                            ' key + 1 is the load number given to PalKrafter.Load.
                            Dim nLast = fakt.Key + 1

                            PalKrafter.Load(j, nLast, fms)
                            ' lastPalKrafter is reused for each factor; SetLengd and calcmaxmin
                            ' refill it before it is added to summa with the factor.
                            lastPalKrafter.SetLengd(TypData, PLength)
                            lastPalKrafter.calcmaxmin(TypData, fms)
                            summa.Add(lastPalKrafter, fakt.Value.num)
                        Next

                        ' res is True only for the first pale of each combination. The min and max
                        ' holders are seeded from that pale with AddInit and then narrowed with
                        ' SetMin and SetMax.
                        If res Then
                            summa_min.AddInit(summa, 1)
                            summa_max.AddInit(summa, 1)
                            res = False
                        Else
                            summa_min.SetMin(summa)
                            summa_max.SetMax(summa)
                        End If
                        row = summa.GetResult()
                        caeApp.Doc.AddWrite(New String() {"I4", "I6", "T13", "A"},
                                             New Object() {i, j, row})


                    Next
                    caeApp.Doc.AddText("@")

                    row = summa_min.GetResult()
                    caeApp.Doc.AddWrite(New String() {"I4", "3X", "A", "T13", "A"}, New Object() {i, "min  ", row})

                    row = summa_max.GetResult()
                    caeApp.Doc.AddWrite(New String() {"I4", "3X", "A", "T13", "A"}, New Object() {i, "max  ", row})
                    caeApp.Doc.AddText("@")

                End If
                i += 1
            Next

            caeApp.Doc.EndTable()

        End If
        '--slut ny
    End Sub
    ''' <summary>
    ''' Loads form the outer loop and pales the inner, so the min and max rows after each load cover
    ''' all pales for that load. res is reset for each load.
    ''' </summary>
    Public Sub Report_Krafter_per_last(ByRef NLAST As Integer, ByRef NPALE As Integer)
        Dim fms(6) As Single
        Dim i, j As Integer
        Dim summa As clsPalRes
        Dim res As Boolean
        Dim summa_min, summa_max As New clsPalRes
        Dim row As String, rubrik(3) As String

        rubrik(0) = "Utskrift krafter.............................................@"
        rubrik(1) = "             Kraft...................  Moment........................."
        rubrik(2) = "Last   Påle     Vx    Vy   Vmax    N      Mx    My  Minsp Mmax     z     T "
        rubrik(3) = "  nr    nr      kN    kN    kN     kN     kNm   kNm   kNm   kNm    m     kN"

        caeApp.Doc.BeginTable(5)
        For i = 1 To NLAST
            res = True
            For j = 1 To NPALE
                Dim PalData = GetPalTypData(j)
                Dim PLengd As Single = GetPalLength(j)
                summa = New clsPalRes()
                PalKrafter.Load(j, i, fms)
                summa.SetLengd(PalData, PLengd)
                summa.calcmaxmin(PalData, fms)

                If caeApp.Doc.PrintHeading(5) Then
                    caeApp.Doc.AddRows(2)
                    caeApp.Doc.AddText(rubrik(0))
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubrik(1))
                    caeApp.Doc.AddText(rubrik(2))
                    caeApp.Doc.AddText(rubrik(3))
                End If
                If res Then
                    summa_min.AddInit(summa, 1)
                    summa_max.AddInit(summa, 1)
                    res = False
                Else
                    summa_min.SetMin(summa)
                    summa_max.SetMax(summa)
                End If
                'Skriv kraft
                row = summa.GetResult()
                caeApp.Doc.AddWrite(New String() {"I4", "I6", "T13", "A"},
                     New Object() {i, j, row})
            Next
            caeApp.Doc.AddText("@")
            row = summa_min.GetResult()
            caeApp.Doc.AddWrite(New String() {"I4", "3X", "A", "T13", "A"}, New Object() {i, "min", row})
            row = summa_max.GetResult()
            caeApp.Doc.AddWrite(New String() {"I4", "3X", "A", "T13", "A"}, New Object() {i, "max", row})
            caeApp.Doc.AddText("@")

        Next
        caeApp.Doc.EndTable()
    End Sub
    ''' <summary>
    ''' The loop order is reversed: each pale gets one row per load, and the min and max rows after
    ''' it cover all its loads. Type data and length are fetched once per pale.
    ''' </summary>
    Public Sub Report_Krafter_per_pale(ByRef NLAST As Integer, ByRef NPALE As Integer)
        Dim fms(6) As Single
        Dim i, j As Integer
        Dim summa As clsPalRes
        Dim res As Boolean
        Dim summa_min, summa_max As New clsPalRes
        Dim row As String, rubrik(3) As String

        rubrik(0) = "Utskrift krafter.............................................@"
        rubrik(1) = "             Kraft...................  Moment........................."
        rubrik(2) = "Påle   Last     Vx    Vy   Vmax    N      Mx    My  Minsp Mmax     z     T "
        rubrik(3) = "  nr    nr      kN    kN    kN     kN     kNm   kNm   kNm   kNm    m     kN"


        caeApp.Doc.BeginTable(5)

        For i = 1 To NPALE


            res = True
            Dim PalData = GetPalTypData(i)
            Dim PLengd As Single = GetPalLength(i)

            For j = 1 To NLAST
                summa = New clsPalRes()
                PalKrafter.Load(i, j, fms)
                summa.SetLengd(PalData, PLengd)
                summa.calcmaxmin(PalData, fms)

                If caeApp.Doc.PrintHeading(5) Then
                    caeApp.Doc.AddRows(2)
                    caeApp.Doc.AddText(rubrik(0))
                    caeApp.Doc.AddRows(1)
                    caeApp.Doc.AddText(rubrik(1))
                    caeApp.Doc.AddText(rubrik(2))
                    caeApp.Doc.AddText(rubrik(3))

                End If

                If res Then
                    summa_min.AddInit(summa, 1)
                    summa_max.AddInit(summa, 1)
                    res = False
                Else
                    summa_min.SetMin(summa)
                    summa_max.SetMax(summa)
                End If
                'Skriv kraft
                row = summa.GetResult()
                caeApp.Doc.AddWrite(New String() {"I4", "I6", "T13", "A"},
                     New Object() {i, j, row})
            Next j
            caeApp.Doc.AddText("@")
            row = summa_min.GetResult()
            caeApp.Doc.AddWrite(New String() {"I4", "3X", "A", "T13", "A"}, New Object() {i, "min", row})
            row = summa_max.GetResult()
            caeApp.Doc.AddWrite(New String() {"I4", "3X", "A", "T13", "A"}, New Object() {i, "max", row})
            caeApp.Doc.AddText("@")

        Next i
        caeApp.Doc.EndTable()

    End Sub
    ''' <summary>
    ''' For each pale, keeps the minimum and maximum of MAXVM's FQ(4) over all loads in the
    ''' zero-based arrays, with the first load seeding both. With no loads the arrays keep the zeros
    ''' from ReDim. The parameters share the fields' names, and InitKraft passes those fields in.
    ''' </summary>
    Public Sub CalcMaxMinKraft(ByRef lNLast As Integer, ByRef lNPalar As Integer, ByRef fMaxKraft() As Single, ByRef fMinKraft() As Single)
        ' fm is sized by the class constant M = 8, so MAXVM can write FQ(1..8).
        Dim fm(M) As Single, fms(6) As Single

        For ipale As Integer = 1 To lNPalar
            For iLast As Integer = 1 To lNLast
                PalKrafter.Load(ipale, iLast, fms)

                Dim TypData = GetPalTypData(ipale)
                MAXVM(TypData, fms, fm)
                If iLast = 1 Then
                    fMinKraft(ipale - 1) = fm(4)
                    fMaxKraft(ipale - 1) = fm(4)
                Else
                    fMinKraft(ipale - 1) = Math.Min(fMinKraft(ipale - 1), fm(4))
                    fMaxKraft(ipale - 1) = Math.Max(fMaxKraft(ipale - 1), fm(4))
                End If
            Next iLast
        Next ipale
    End Sub
End Class

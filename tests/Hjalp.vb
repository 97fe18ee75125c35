<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts each test from a new program state, as the program has it after its start.
''' </summary>
Module Hjalp
    Sub Ny()
        caeApp.Construction = New clsEc701
        caeApp.InputParam = New clsIndataParam
        caeApp.Doc = New clsDokument
        caeApp.Construction.Initialize()
        clsPalDataFile.List.Clear()
        clsLoadCombFile.list.Clear()
        If caeApp.frm IsNot Nothing Then caeApp.frm.Dispose()
        caeApp.frm = New frmMain
        caeApp.frm.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clicks the main window's menu item of that name, as a user does.
    ''' </summary>
    Sub Meny(ByVal name As String)
        For Each meny As ToolStripMenuItem In caeApp.frm.MainMenuStrip.Items
            For Each item As ToolStripItem In meny.DropDownItems
                If item.Name = name Then item.PerformClick()
            Next
            If meny.Name = name Then meny.PerformClick()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens input text as Arkiv > Öppna does: file, store, model, slab.
    ''' </summary>
    Sub Oppna(ByVal indata As String)
        Dim path As String = IO.Path.GetTempFileName
        IO.File.WriteAllText(path, indata)
        caeApp.InputParam.Load(path)
        caeApp.Construction.GetIndataParam()
        caeApp.Construction.InitMattPlatta()
    End Sub

    ''' <summary>
    ''' Input text for a group of one pile type (0.3 x 0.3 m, 10 m, soil K): piles as "x y alpha
    ''' lutning", loads as "PxEd PyEd PzEd MxEd MyEd MzEd".
    ''' </summary>
    Function Grupp(ByVal plan As String, ByVal palar() As String, ByVal laster() As String) As String
        Dim rader As New List(Of String) From {"ePale_param_plan;0;0;" & plan, "ePale_paldata_antal;0;0;1", "ePale_paldata_typ;0;0;R",
            "ePale_paldata_grtyp;0;0;K", "ePale_paldata_em;0;0;30", "ePale_paldata_gm;0;0;12", "ePale_paldata_bx;0;0;0.3",
            "ePale_paldata_by;0;0;0.3", "ePale_paldata_lengd;0;0;10", "ePale_paldata_kd;0;0;200",
            "ePale_palar_antal;0;0;" & palar.Length, "ePale_last_antal;0;0;" & laster.Length}
        Dim namn() As String = {"x", "y", "alpha", "lutning"}
        For i As Integer = 0 To palar.Length - 1
            For k As Integer = 0 To 3
                rader.Add("ePale_palar_" & namn(k) & ";" & i & ";0;" & palar(i).Split(" "c)(k))
            Next
        Next
        namn = {"nedx", "nedy", "nedz", "medx", "medy", "medz"}
        For i As Integer = 0 To laster.Length - 1
            For k As Integer = 0 To 5
                rader.Add("ePale_last_" & namn(k) & ";" & i & ";0;" & laster(i).Split(" "c)(k))
            Next
        Next
        Return String.Join(vbLf, rader)
    End Function
    Function Kontroll(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function
End Module

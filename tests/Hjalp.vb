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

    Function Kontroll(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function
End Module

''' <summary>
''' The program: its model, input store and report document, and the main window.
''' </summary>
Public Module caeApp
    Public frm As frmMain
    Public Construction As New clsEc701
    Public InputParam As New clsIndataParam
    Public Doc As New clsDokument

    Public Sub Main()
        Application.EnableVisualStyles()
        frm = New frmMain
        Application.Run(frm)
    End Sub
End Module

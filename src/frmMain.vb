Public Class frmMain
    Private ToolTipText As New ToolTip
    Private m_ToolTip As String

    ''' <summary>
    ''' Called by each input dialog when shown: Enter presses its OK button, and Esc its third
    ''' button where one is given. The back button closes the modal dialog as the OK button does,
    ''' since under Mono the dialog's Hide alone leaves the main window disabled.
    ''' </summary>
    Public Sub SetOkAndBackaButton(ByVal OKButton As Button, ByVal BackaButton As Button, ByVal third As Button)
        Dim dlg As Form = OKButton.FindForm
        dlg.AcceptButton = OKButton
        BackaButton.DialogResult = OKButton.DialogResult
        If third IsNot Nothing Then dlg.CancelButton = third
    End Sub

    ''' <summary>
    ''' Recalculates after an input change and redraws the plan, whose colours follow the forces.
    ''' </summary>
    Private Sub Uppdatera()
        caeApp.Construction.Modifierad()
        caeApp.Construction.RitaOm()
        pnlSkiss.Invalidate()
    End Sub
    ''' <summary>
    ''' After the whole input is read from the store: size the slab around the piles, then redraw.
    ''' </summary>
    Private Sub Inlast()
        caeApp.Construction.GetIndataParam()
        caeApp.Construction.InitMattPlatta()
        Uppdatera()
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mnuVisaPalavstand.Checked = caeApp.Construction.VisaPalavstand.Value
    End Sub

    Private Sub mnuOppna_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOppna.Click
        Using dlg As New OpenFileDialog With {.Filter = "Indata (*.txt)|*.txt|Alla filer (*.*)|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Try
                caeApp.InputParam.Load(dlg.FileName)
                Inlast()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Rymdpålgrupp : Öppna")
            End Try
        End Using
    End Sub

    Private Sub mnuSparaSom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSparaSom.Click
        Using dlg As New SaveFileDialog With {.Filter = "Indata (*.txt)|*.txt"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            caeApp.Construction.SetIndataParamAll()
            caeApp.InputParam.Save(dlg.FileName)
        End Using
    End Sub

    Private Sub mnuTestdata_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTestdata.Click
        caeApp.InputParam.Clear()
        caeApp.Construction.Initialize()
        caeApp.Construction.Testdata()
        Inlast()
    End Sub

    Private Sub mnuExportCsv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExportCsv.Click
        Dim zmax As Single
        Using dlg As New SaveFileDialog With {.Filter = "CSV (*.csv)|*.csv"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If Not Single.TryParse(InputBox("Största djup zmax [m]", "Exportera CSV", "10"), zmax) Then Exit Sub
            caeApp.Construction.Export2csv(dlg.FileName, zmax)
        End Using
    End Sub

    Private Sub mnuSkv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSkv.Click
        Using dlg As New SaveFileDialog With {.Filter = "Semikolonfil (*.skv)|*.skv"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            caeApp.Construction.WritePalkrafter2Skv(dlg.FileName)
        End Using
    End Sub

    Private Sub mnuAvsluta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAvsluta.Click
        Close()
    End Sub

    Private Sub mnuSystemdata_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSystemdata.Click
        Using dlg As New dlgSystemdata
            dlg.ShowDialog(Me)
            If dlg.Status <> enumDialogStatus.eBreak Then Uppdatera()
        End Using
    End Sub

    Private Sub mnuVisaPalavstand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuVisaPalavstand.Click
        caeApp.Construction.VisaPalavstand.Value = mnuVisaPalavstand.Checked
        Uppdatera()
    End Sub

    Private Sub mnuBerakna_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBerakna.Click
        caeApp.Construction.Calc()
        pnlSkiss.Invalidate()
    End Sub

    ''' <summary>
    ''' Each report item holds its enumReportType in Tag.
    ''' The box's selection is cleared first: under Mono, replacing a scrolled text that is selected throws.
    ''' </summary>
    Private Sub mnuRapport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRapport.Click, mnuDeformationer.Click,
            mnuPalcentrum.Click, mnuPalkrafter1.Click, mnuPalkrafter2.Click, mnuLastkombinationer.Click
        caeApp.Construction.ReportType = CType(CType(sender, ToolStripMenuItem).Tag, enumReportType)
        caeApp.Doc = New clsDokument
        caeApp.Construction.Report()
        txtRapport.Select(0, 0)
        txtRapport.Text = caeApp.Doc.Text
    End Sub

    Private Sub pnlSkiss_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlSkiss.Paint
        caeApp.Construction.PalPlanSkiss.Rita(e.Graphics, pnlSkiss.ClientSize)
    End Sub

    Private Sub pnlSkiss_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlSkiss.Resize
        pnlSkiss.Invalidate()
    End Sub

    Private Sub pnlSkiss_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pnlSkiss.MouseMove
        Dim text As String = caeApp.Construction.MouseMove(e.X, e.Y, caeApp.Construction.PalPlanSkiss.DrawObjects)
        If text <> m_ToolTip Then
            m_ToolTip = text
            If text Is Nothing Then ToolTipText.Hide(pnlSkiss) Else ToolTipText.Show(text, pnlSkiss, e.X + 10, e.Y + 20)
        End If
    End Sub
End Class

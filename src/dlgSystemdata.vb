''' <summary>
''' Dialog for editing the six distance values and the Plan flag held in caeApp.Construction. Each
''' text box's Validating handler passes its text to the matching Construction member's Validate and
''' writes the returned text back into the box. Shown sets up the OK and back buttons, the check box
''' and the tooltips, then fills the boxes through Skriv. OK and back hide the form and set Status,
''' which the caller reads to decide where to go next.
''' </summary>
Public Class dlgSystemdata
    ''' <summary>
    ''' Holds eBreak until OK or back is clicked, so a dialog closed any other way reports eBreak.
    ''' </summary>
    Private m_Status As enumDialogStatus
    Private ToolTipText As ToolTip = New ToolTip

    Private Sub dlgSystemdata_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        caeApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        ' Any nonzero lValue counts as checked: 0 leaves the box clear, and 1 or -1 checks it.
        chkPlan.Checked = caeApp.Construction.Plan.lValue <> 0

        ToolTipText.AutomaticDelay = 250
        ToolTipText.SetToolTip(edtx_vanster, "avstånd mellan vänster plattkant och origo")
        ToolTipText.SetToolTip(edtx_hoger, "avstånd mellan höger plattkant och origo")
        ToolTipText.SetToolTip(edty_uppe, "avstånd mellan övre plattkant och origo")
        ToolTipText.SetToolTip(edty_nere, "avstånd mellan undre plattkant och origo")
        Skriv()

        ' Set after Skriv, so every showing starts again from eBreak.
        m_Status = enumDialogStatus.eBreak
    End Sub

    Private Sub edtx_vanster_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtx_vanster.Validating
        ' The box always receives the returned text, even when e.Cancel is set.
        edtx_vanster.Text = caeApp.Construction.x_vanster.Validate(edtx_vanster.Text, e.Cancel)
    End Sub

    Private Sub edtx_hoger_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtx_hoger.Validating
        edtx_hoger.Text = caeApp.Construction.x_hoger.Validate(edtx_hoger.Text, e.Cancel)
    End Sub

    Private Sub edty_uppe_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edty_uppe.Validating
        edty_uppe.Text = caeApp.Construction.y_uppe.Validate(edty_uppe.Text, e.Cancel)
    End Sub

    Private Sub edty_nere_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edty_nere.Validating
        edty_nere.Text = caeApp.Construction.y_nere.Validate(edty_nere.Text, e.Cancel)
    End Sub

    Private Sub edtPalAvstand_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtPalAvstand.Validating
        edtPalAvstand.Text = caeApp.Construction.PalAvstand.Validate(edtPalAvstand.Text, e.Cancel)
    End Sub

    Private Sub edtKantAvstand_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtKantAvstand.Validating
        edtKantAvstand.Text = caeApp.Construction.KantAvstand.Validate(edtKantAvstand.Text, e.Cancel)
    End Sub

    Private Sub chkPlan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPlan.Click
        ' Checked is read on Click, after the click has toggled it.
        caeApp.Construction.Plan.Value = chkPlan.Checked
        Skriv()
    End Sub

    ''' <summary>
    ''' Fills all six boxes from the txt values of Construction, overwriting any text in them.
    ''' </summary>
    Private Sub Skriv()
        With caeApp.Construction
            edtx_vanster.Text = .x_vanster.txt
            edtx_hoger.Text = .x_hoger.txt
            edty_uppe.Text = .y_uppe.txt
            edty_nere.Text = .y_nere.txt
            edtPalAvstand.Text = .PalAvstand.txt
            edtKantAvstand.Text = .KantAvstand.txt
        End With
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Both buttons mark the system data as modified, even if nothing was edited.
        caeApp.Construction.IndataModifierad = enumPalGruppData.eSystemdata
        Me.Hide()
        m_Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBacka.Click
        caeApp.Construction.IndataModifierad = enumPalGruppData.eSystemdata
        Me.Hide()
        m_Status = enumDialogStatus.ePrevious
    End Sub

    Public Property Status() As enumDialogStatus
        Get
            Status = m_Status
        End Get
        Set(ByVal Value As enumDialogStatus)
            m_Status = Value
        End Set
    End Property
End Class

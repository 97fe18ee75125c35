''' <summary>
''' Checks the system data dialog on the test data. Field validation blocks OK while a field is
''' invalid and reformats valid input. Turning on plan mode and pressing OK writes to the store, and
''' after recalculation the group displacement changes. The dialog status is checked for the back
''' button and for a plain close. Modal shows the dialog as the main window does, with a timer as a
''' guard.
''' </summary>
Public Class SystemdataTests
    Private Function Oppna() As dlgSystemdata
        Dim dlg As New dlgSystemdata
        dlg.Show(caeApp.frm)
        Application.DoEvents()
        Return dlg
    End Function

    <Fact>
    Sub Systemdata_NastaNarIndataOchBerakning()
        Ny()
        Meny("mnuTestdata")
        Dim u(6) As Single
        caeApp.Construction.PalGruppDeformationer.Load(1, u)
        Dim dlg As dlgSystemdata = Oppna()
        Dim x As TextBox = Kontroll(Of TextBox)(dlg, "edtx_vanster")
        Assert.Equal(caeApp.Construction.x_vanster.txt, x.Text)

        ' Validation fails because of the empty field, yet the valid x is still reformatted to one
        ' decimal.
        x.Text = (2.5).ToString
        Kontroll(Of TextBox)(dlg, "edty_uppe").Text = ""
        Assert.False(dlg.ValidateChildren())
        Assert.Equal((2.5).ToString("0.0"), x.Text)
        Assert.Equal("", Kontroll(Of TextBox)(dlg, "edty_uppe").Text)
        Kontroll(Of TextBox)(dlg, "edty_uppe").Text = "3"
        Assert.True(dlg.ValidateChildren())

        ' CheckBox has no PerformClick, so its protected OnClick is invoked to toggle it as a
        ' click does.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
            Kontroll(Of CheckBox)(dlg, "chkPlan"), {EventArgs.Empty})
        Kontroll(Of Button)(dlg, "OKButton").PerformClick()
        Assert.Equal(enumDialogStatus.eNext, dlg.Status)
        Assert.Equal("J", caeApp.InputParam.GetIndataParamText(enumInPar.ePale_param_plan, 0, 0))
        Assert.Equal(2.5!, caeApp.InputParam.GetIndataParamSingle(enumInPar.ePale_platta_xvanster, 0, 0))

        ' Modifierad recalculates, so the plan setting now changes displacement element 2.
        caeApp.Construction.Modifierad()
        Dim uPlan(6) As Single
        caeApp.Construction.PalGruppDeformationer.Load(1, uPlan)
        Assert.NotEqual(u(2), uPlan(2))
    End Sub

    <Fact>
    Sub Flyttal_Validate_TarBaraTalInomGranserna()
        ' Bounds 0 and 10: empty, non-numeric, above-range and below-range text is handed back
        ' unchanged with cancel set. Valid text comes back formatted with "0.00" and sets num.
        Dim f As New clsFlyttal(0, 10, "0.00", 1)
        For Each fel As String In {"", "abc", "10.5", "-1"}
            Dim cancel As Boolean = False
            Assert.Equal(fel, f.Validate(fel, cancel))
            Assert.True(cancel)
        Next
        Dim ok As Boolean = False
        Assert.Equal((7.0!).ToString("0.00"), f.Validate("7", ok))
        Assert.False(ok)
        Assert.Equal(7.0!, f.num)
    End Sub

    ''' <summary>
    ''' Shows the dialog modally, as the main window does, and runs handling once it is shown;
    ''' False when the dialog was still open three seconds later.
    ''' </summary>
    Private Function Modal(ByVal dlg As dlgSystemdata, ByVal handling As Action) As Boolean
        Dim stangd As Boolean = True
        ' The timer ticks on the UI thread inside the dialog's own loop, so it can close a dialog
        ' that hangs and mark the run as failed.
        Using vakt As New Timer With {.Interval = 3000}
            AddHandler vakt.Tick, Sub()
                                      stangd = False
                                      dlg.Close()
                                  End Sub
            ' BeginInvoke posts the action so it runs only after ShowDialog's loop has started.
            AddHandler dlg.Shown, Sub() dlg.BeginInvoke(handling)
            vakt.Start()
            dlg.ShowDialog(caeApp.frm)
        End Using
        Return stangd
    End Function

    <Fact>
    Sub Foregaende_OchStangning_GerStatus()
        Ny()
        Dim dlg As New dlgSystemdata
        ' The back button must close the modal dialog with status ePrevious and leave the main
        ' window enabled.
        Assert.True(Modal(dlg, Sub() Kontroll(Of Button)(dlg, "btnBacka").PerformClick()))
        Assert.Equal(enumDialogStatus.ePrevious, dlg.Status)
        Assert.True(caeApp.frm.Enabled)
        dlg = New dlgSystemdata
        ' A plain Close gives eBreak.
        Assert.True(Modal(dlg, Sub() dlg.Close()))
        Assert.Equal(enumDialogStatus.eBreak, dlg.Status)
    End Sub
End Class

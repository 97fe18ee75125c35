''' <summary>
''' Checks report text through the menu items, reading the report box as frmMain fills it. N picks
''' one force row's axial column so it can be compared with PalKrafter formatted the same way. Load
''' combinations are checked as min, max and per-pile rows built from the loads' factors. A
''' Fortran-style descriptor list is checked directly on clsDokument. A later report must still
''' replace a fully selected text, which depends on frmMain clearing the selection first.
''' </summary>
Public Class RapportTests
    Private Function Rapport(ByVal meny As String) As String()
        Hjalp.Meny(meny)
        Return Kontroll(Of TextBox)(caeApp.frm, "txtRapport").Text.Split({vbCrLf}, StringSplitOptions.None)
    End Function
    ''' <summary>
    ''' The N column of a force row: after column 13, past Vx, Vy and Vmax.
    ''' </summary>
    Private Function N(ByVal rad As String) As String
        ' The widths of clsPalRes's first three columns: 12 + 6 + 6 + 7 = 31, then N is 5 wide.
        Return rad.Substring(12 + 6 + 6 + 7, 5)
    End Function

    <Fact>
    Sub Testdata_SexRapporter()
        Ny()
        Meny("mnuTestdata")
        ' Width 5 and 0 decimals, the same as clsPalRes uses for N.
        Dim rad9 As String = caeApp.Doc.Format_Flyttal(caeApp.Construction.PalKrafter.GetFz(9, 1), 5, 0)
        Dim text() As String = Rapport("mnuRapport")
        Assert.Contains("  1   N    30.0  12.0   270   270 10.00  0.00   200", text)
        Assert.Contains(text, Function(r) r.StartsWith("   1     9") AndAlso N(r) = rad9)
        Assert.Contains(text, Function(r) r.StartsWith("Pålgruppens elastiska centrum"))
        Assert.Contains(Rapport("mnuDeformationer"), Function(r) r.StartsWith("Pålgruppens deformationer"))
        Assert.Contains(Rapport("mnuPalcentrum"), Function(r) r.Trim = "xc        yc        zx        zy")
        Assert.Contains(Rapport("mnuPalkrafter1"), Function(r) r.StartsWith("   1     9") AndAlso N(r) = rad9)
        ' This report lists the same row with its two leading numbers swapped.
        Assert.Contains(Rapport("mnuPalkrafter2"), Function(r) r.StartsWith("   9     1") AndAlso N(r) = rad9)
        ' Without load combinations, the report is a single empty line.
        Assert.Equal({""}, Rapport("mnuLastkombinationer"))
    End Sub

    <Fact>
    Sub Lastkombinationer_MinMaxPerKombination()
        Ny()
        ' Combination 2 weights load 1 by 1 and load 2 by 1.5, so each pile's N is N1 + 1.5 N2.
        Oppna(Grupp("N", {"-1 -1 0 0", "1 -1 0 0", "0 1 0 0"}, {"0 0 300 0 0 0", "0 0 0 -100 0 0"}) & vbLf &
              "ePale_lastkomb_antal;0;0;2" & vbLf & "ePale_lastkomb_fakt;0;0;0.1" & vbLf &
              "ePale_lastkomb_fakt;1;0;1" & vbLf & "ePale_lastkomb_fakt;1;1;1.5")
        Dim Nk2 = Enumerable.Range(1, 3).Select(Function(p) caeApp.Construction.PalKrafter.GetFz(p, 1) + 1.5! * caeApp.Construction.PalKrafter.GetFz(p, 2))
        Dim text() As String = Rapport("mnuLastkombinationer")
        Assert.Equal(caeApp.Doc.Format_Flyttal(Nk2.Min, 5, 0), N(text.Single(Function(r) r.StartsWith("   2   min"))))
        Assert.Equal(caeApp.Doc.Format_Flyttal(Nk2.Max, 5, 0), N(text.Single(Function(r) r.StartsWith("   2   max"))))
        ' Nk2(2) is pile 3, since the sequence is 0-based.
        Assert.Equal(caeApp.Doc.Format_Flyttal(Nk2(2), 5, 0), N(text.Single(Function(r) r.StartsWith("   2     3"))))
        Assert.Contains(Rapport("mnuRapport"), Function(r) r = "  2       1.00    1.50")
    End Sub

    <Fact>
    Sub AddWrite_Deskriptorer()
        Dim doc As New clsDokument
        ' Trace: "   7" + 3 spaces + "ab" is 9 wide; T13 pads to 12; F6.2 gives "  1.23"; X adds a
        ' space; I2 turns 5.6 into " 6". F5.1 has no value left, and no more text is written.
        doc.AddWrite({"I4", "3X", "A", "T13", "F6.2", "X", "I2", "F5.1"}, {7, "ab", 1.234, 5.6!})
        ' T8 pads " 12" to 7 wide, and the trailing @ is not printed.
        doc.AddWrite({"I3", "T8", "A"}, {12, "x@"})
        doc.AddText("@")
        doc.AddText("rubrik.....@")
        Assert.Equal({"   7   ab     " & (1.23).ToString("F2") & "  6", " 12    x", "", "rubrik....."}, doc.Text.Split({vbCrLf}, StringSplitOptions.None))
    End Sub

    <Fact>
    Sub NastaRapport_EfterMarkeradText()
        Ny()
        Meny("mnuTestdata")
        Rapport("mnuRapport")
        Dim txt As TextBox = Kontroll(Of TextBox)(caeApp.frm, "txtRapport")
        txt.Focus()
        ' A fully selected, focused text is the state in which replacing it throws under Mono.
        txt.SelectAll()
        Application.DoEvents()
        Assert.Contains(Rapport("mnuPalcentrum"), Function(r) r.Trim = "xc        yc        zx        zy")
    End Sub
End Class

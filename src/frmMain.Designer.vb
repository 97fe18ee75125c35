<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuArkiv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOppna As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSparaSom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTestdata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportCsv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSkv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAvsluta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIndata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSystemdata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisaPalavstand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBerakna As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRapportMeny As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRapport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeformationer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPalcentrum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPalkrafter1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPalkrafter2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLastkombinationer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlSkiss As System.Windows.Forms.Panel
    Friend WithEvents txtRapport As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuArkiv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOppna = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSparaSom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTestdata = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportCsv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSkv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAvsluta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIndata = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSystemdata = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisaPalavstand = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBerakna = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRapportMeny = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRapport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeformationer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPalcentrum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPalkrafter1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPalkrafter2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastkombinationer = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlSkiss = New System.Windows.Forms.Panel()
        Me.txtRapport = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArkiv, Me.mnuIndata, Me.mnuBerakna, Me.mnuRapportMeny})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuArkiv
        '
        Me.mnuArkiv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOppna, Me.mnuSparaSom, Me.mnuTestdata, Me.mnuExportCsv, Me.mnuSkv, Me.mnuAvsluta})
        Me.mnuArkiv.Name = "mnuArkiv"
        Me.mnuArkiv.Text = "&Arkiv"
        '
        'mnuOppna
        '
        Me.mnuOppna.Name = "mnuOppna"
        Me.mnuOppna.Text = "&Öppna..."
        '
        'mnuSparaSom
        '
        Me.mnuSparaSom.Name = "mnuSparaSom"
        Me.mnuSparaSom.Text = "&Spara som..."
        '
        'mnuTestdata
        '
        Me.mnuTestdata.Name = "mnuTestdata"
        Me.mnuTestdata.Text = "&Testdata"
        '
        'mnuExportCsv
        '
        Me.mnuExportCsv.Name = "mnuExportCsv"
        Me.mnuExportCsv.Text = "&Exportera CSV..."
        '
        'mnuSkv
        '
        Me.mnuSkv.Name = "mnuSkv"
        Me.mnuSkv.Text = "&Pålkrafter till skv..."
        '
        'mnuAvsluta
        '
        Me.mnuAvsluta.Name = "mnuAvsluta"
        Me.mnuAvsluta.Text = "A&vsluta"
        '
        'mnuIndata
        '
        Me.mnuIndata.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSystemdata, Me.mnuVisaPalavstand})
        Me.mnuIndata.Name = "mnuIndata"
        Me.mnuIndata.Text = "&Indata"
        '
        'mnuSystemdata
        '
        Me.mnuSystemdata.Name = "mnuSystemdata"
        Me.mnuSystemdata.Text = "&Systemdata..."
        '
        'mnuVisaPalavstand
        '
        Me.mnuVisaPalavstand.Name = "mnuVisaPalavstand"
        Me.mnuVisaPalavstand.Text = "&Visa pålavstånd"
        Me.mnuVisaPalavstand.CheckOnClick = True
        '
        'mnuBerakna
        '
        Me.mnuBerakna.Name = "mnuBerakna"
        Me.mnuBerakna.Text = "&Beräkna"
        '
        'mnuRapportMeny
        '
        Me.mnuRapportMeny.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRapport, Me.mnuDeformationer, Me.mnuPalcentrum, Me.mnuPalkrafter1, Me.mnuPalkrafter2, Me.mnuLastkombinationer})
        Me.mnuRapportMeny.Name = "mnuRapportMeny"
        Me.mnuRapportMeny.Text = "&Rapport"
        '
        'mnuRapport
        '
        Me.mnuRapport.Name = "mnuRapport"
        Me.mnuRapport.Text = "&Rapport"
        Me.mnuRapport.Tag = enumReportType.eRapport
        '
        'mnuDeformationer
        '
        Me.mnuDeformationer.Name = "mnuDeformationer"
        Me.mnuDeformationer.Text = "&Deformationer"
        Me.mnuDeformationer.Tag = enumReportType.eDeformationer
        '
        'mnuPalcentrum
        '
        Me.mnuPalcentrum.Name = "mnuPalcentrum"
        Me.mnuPalcentrum.Text = "Pål&centrum"
        Me.mnuPalcentrum.Tag = enumReportType.ePalcentrum
        '
        'mnuPalkrafter1
        '
        Me.mnuPalkrafter1.Name = "mnuPalkrafter1"
        Me.mnuPalkrafter1.Text = "Pålkrafter per &last"
        Me.mnuPalkrafter1.Tag = enumReportType.ePalkrafter_1
        '
        'mnuPalkrafter2
        '
        Me.mnuPalkrafter2.Name = "mnuPalkrafter2"
        Me.mnuPalkrafter2.Text = "Pålkrafter per &påle"
        Me.mnuPalkrafter2.Tag = enumReportType.ePalkrafter_2
        '
        'mnuLastkombinationer
        '
        Me.mnuLastkombinationer.Name = "mnuLastkombinationer"
        Me.mnuLastkombinationer.Text = "Last&kombinationer"
        Me.mnuLastkombinationer.Tag = enumReportType.eLastkombinationer
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlSkiss)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtRapport)
        Me.SplitContainer1.Size = New System.Drawing.Size(1100, 576)
        Me.SplitContainer1.SplitterDistance = 450
        Me.SplitContainer1.TabIndex = 1
        '
        'pnlSkiss
        '
        Me.pnlSkiss.BackColor = System.Drawing.Color.White
        Me.pnlSkiss.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSkiss.Name = "pnlSkiss"
        Me.pnlSkiss.TabIndex = 0
        '
        'txtRapport
        '
        Me.txtRapport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRapport.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.txtRapport.Multiline = True
        Me.txtRapport.Name = "txtRapport"
        Me.txtRapport.ReadOnly = True
        Me.txtRapport.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRapport.WordWrap = False
        Me.txtRapport.TabIndex = 0
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1100, 600)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "Rymdpålgrupp"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

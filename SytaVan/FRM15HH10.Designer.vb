Partial Public Class FRM15HH10

    Private components As System.ComponentModel.IContainer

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

    Public Overridable Sub InitializeComponent()

        Me.pnIE = New SytaVan.SOLNONEXPanel()
        Me.flpIE = New SytaVan.SOLNONEXFlowLayoutPanel()
        Me.fmParametri = New SytaVan.SOLNONEXGroupBox()
        Me.cbLinguaInformazioni = New SytaVan.SOLNONEXComboBox()
        Me.lbLinguaInformazioni = New SytaVan.SOLNONEXLabel()
        Me.edAnnullamentoInformazioni = New SytaVan.SOLNONEXTextBoxStr()
        Me.lbAnnullamentoInformazioni = New SytaVan.SOLNONEXLabel()
        Me.cmdInvioReale = New SytaVan.SOLNONEXButton()
        Me.cmdInvioProva = New SytaVan.SOLNONEXButton()
        Me.cbMotivoAnnullamento = New SytaVan.SOLNONEXComboBox()
        Me.lbMotivoAnnullamento = New SytaVan.SOLNONEXLabel()
        Me.edArcRiferimento = New SytaVan.SOLNONEXTextBoxStr()
        Me.lbArcRiferimento = New SytaVan.SOLNONEXLabel()
        Me.edDataElaborazione = New SytaVan.SOLNONEXTextBoxData()
        Me.lbDataElaborazione = New SytaVan.SOLNONEXLabel()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnIE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnIE.SuspendLayout()
        Me.flpIE.SuspendLayout()
        CType(Me.fmParametri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmParametri.SuspendLayout()
        CType(Me.cbLinguaInformazioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAnnullamentoInformazioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbMotivoAnnullamento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edArcRiferimento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnIE
        '
        Me.pnIE.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnIE.Controls.Add(Me.flpIE)
        Me.pnIE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnIE.Location = New System.Drawing.Point(0, 0)
        Me.pnIE.Name = "pnIE"
        Me.pnIE.Size = New System.Drawing.Size(1341, 511)
        '
        'flpIE
        '
        Me.flpIE.AllowDrop = True
        Me.flpIE.AutoScroll = True
        Me.flpIE.Controls.Add(Me.fmParametri)
        Me.flpIE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpIE.Location = New System.Drawing.Point(0, 0)
        Me.flpIE.Name = "flpIE"
        Me.flpIE.Size = New System.Drawing.Size(1341, 511)
        Me.flpIE.TabIndex = 0
        '
        'fmParametri
        '
        Me.fmParametri.AllowDrop = True
        Me.fmParametri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmParametri.Appearance.Options.UseBackColor = True
        Me.fmParametri.Controls.Add(Me.cbLinguaInformazioni)
        Me.fmParametri.Controls.Add(Me.lbLinguaInformazioni)
        Me.fmParametri.Controls.Add(Me.edAnnullamentoInformazioni)
        Me.fmParametri.Controls.Add(Me.lbAnnullamentoInformazioni)
        Me.fmParametri.Controls.Add(Me.cmdInvioReale)
        Me.fmParametri.Controls.Add(Me.cmdInvioProva)
        Me.fmParametri.Controls.Add(Me.cbMotivoAnnullamento)
        Me.fmParametri.Controls.Add(Me.lbMotivoAnnullamento)
        Me.fmParametri.Controls.Add(Me.edArcRiferimento)
        Me.fmParametri.Controls.Add(Me.lbArcRiferimento)
        Me.fmParametri.Controls.Add(Me.edDataElaborazione)
        Me.fmParametri.Controls.Add(Me.lbDataElaborazione)
        Me.fmParametri.Location = New System.Drawing.Point(4, 4)
        Me.fmParametri.Margin = New System.Windows.Forms.Padding(4)
        Me.fmParametri.Name = "fmParametri"
        Me.fmParametri.Size = New System.Drawing.Size(688, 248)
        Me.fmParametri.Text = "TESTATA"
        Me.fmParametri.Tile = True
        Me.fmParametri.TileIndex = 0
        '
        'cbLinguaInformazioni
        '
        Me.cbLinguaInformazioni.EditValue = "SolnonexComboBox2"
        Me.cbLinguaInformazioni.Location = New System.Drawing.Point(136, 120)
        Me.cbLinguaInformazioni.Name = "cbLinguaInformazioni"
        Me.cbLinguaInformazioni.Properties.AutoHeight = False
        Me.cbLinguaInformazioni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbLinguaInformazioni.Properties.DropDownRows = 30
        Me.cbLinguaInformazioni.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbLinguaInformazioni.Size = New System.Drawing.Size(256, 20)
        '
        'lbLinguaInformazioni
        '
        Me.lbLinguaInformazioni.BackColor = System.Drawing.Color.Transparent
        Me.lbLinguaInformazioni.Location = New System.Drawing.Point(4, 120)
        Me.lbLinguaInformazioni.Name = "lbLinguaInformazioni"
        Me.lbLinguaInformazioni.SOLNONEXBordeStyle = SytaVan.SOLNONEXLabel.SOLNONEXBorderStyle.NoBorder
        Me.lbLinguaInformazioni.Size = New System.Drawing.Size(128, 20)
        Me.lbLinguaInformazioni.Text = "Lingua informazioni"
        Me.lbLinguaInformazioni.UseMnemonic = False
        '
        'edAnnullamentoInformazioni
        '
        Me.edAnnullamentoInformazioni.EditValue = ""
        Me.edAnnullamentoInformazioni.Location = New System.Drawing.Point(136, 96)
        Me.edAnnullamentoInformazioni.Name = "edAnnullamentoInformazioni"
        Me.edAnnullamentoInformazioni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAnnullamentoInformazioni.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAnnullamentoInformazioni.Properties.AutoHeight = False
        Me.edAnnullamentoInformazioni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAnnullamentoInformazioni.Properties.MaxLength = 65536
        Me.edAnnullamentoInformazioni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAnnullamentoInformazioni.Size = New System.Drawing.Size(548, 20)
        '
        'lbAnnullamentoInformazioni
        '
        Me.lbAnnullamentoInformazioni.BackColor = System.Drawing.Color.Transparent
        Me.lbAnnullamentoInformazioni.Location = New System.Drawing.Point(4, 96)
        Me.lbAnnullamentoInformazioni.Name = "lbAnnullamentoInformazioni"
        Me.lbAnnullamentoInformazioni.SOLNONEXBordeStyle = SytaVan.SOLNONEXLabel.SOLNONEXBorderStyle.NoBorder
        Me.lbAnnullamentoInformazioni.Size = New System.Drawing.Size(128, 20)
        Me.lbAnnullamentoInformazioni.Text = "Informazioni aggiun."
        Me.lbAnnullamentoInformazioni.UseMnemonic = False
        '
        'cmdInvioReale
        '
        Me.cmdInvioReale.Location = New System.Drawing.Point(588, 200)
        Me.cmdInvioReale.Name = "cmdInvioReale"
        Me.cmdInvioReale.Size = New System.Drawing.Size(96, 40)
        Me.cmdInvioReale.Text = "Invio reale"
        '
        'cmdInvioProva
        '
        Me.cmdInvioProva.Location = New System.Drawing.Point(484, 200)
        Me.cmdInvioProva.Name = "cmdInvioProva"
        Me.cmdInvioProva.Size = New System.Drawing.Size(96, 40)
        Me.cmdInvioProva.Text = "Invio prova"
        '
        'cbMotivoAnnullamento
        '
        Me.cbMotivoAnnullamento.EditValue = ""
        Me.cbMotivoAnnullamento.Location = New System.Drawing.Point(136, 72)
        Me.cbMotivoAnnullamento.Name = "cbMotivoAnnullamento"
        Me.cbMotivoAnnullamento.Properties.AutoHeight = False
        Me.cbMotivoAnnullamento.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbMotivoAnnullamento.Properties.DropDownRows = 30
        Me.cbMotivoAnnullamento.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbMotivoAnnullamento.Size = New System.Drawing.Size(548, 20)
        '
        'lbMotivoAnnullamento
        '
        Me.lbMotivoAnnullamento.BackColor = System.Drawing.Color.Transparent
        Me.lbMotivoAnnullamento.Location = New System.Drawing.Point(4, 72)
        Me.lbMotivoAnnullamento.Name = "lbMotivoAnnullamento"
        Me.lbMotivoAnnullamento.SOLNONEXBordeStyle = SytaVan.SOLNONEXLabel.SOLNONEXBorderStyle.NoBorder
        Me.lbMotivoAnnullamento.Size = New System.Drawing.Size(128, 20)
        Me.lbMotivoAnnullamento.Text = "Motivo annullamento"
        Me.lbMotivoAnnullamento.UseMnemonic = False
        '
        'edArcRiferimento
        '
        Me.edArcRiferimento.EditValue = ""
        Me.edArcRiferimento.Location = New System.Drawing.Point(136, 48)
        Me.edArcRiferimento.Name = "edArcRiferimento"
        Me.edArcRiferimento.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edArcRiferimento.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edArcRiferimento.Properties.AutoHeight = False
        Me.edArcRiferimento.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edArcRiferimento.Properties.MaxLength = 65536
        Me.edArcRiferimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edArcRiferimento.Size = New System.Drawing.Size(188, 20)
        '
        'lbArcRiferimento
        '
        Me.lbArcRiferimento.BackColor = System.Drawing.Color.Transparent
        Me.lbArcRiferimento.Location = New System.Drawing.Point(4, 48)
        Me.lbArcRiferimento.Name = "lbArcRiferimento"
        Me.lbArcRiferimento.SOLNONEXBordeStyle = SytaVan.SOLNONEXLabel.SOLNONEXBorderStyle.NoBorder
        Me.lbArcRiferimento.Size = New System.Drawing.Size(128, 20)
        Me.lbArcRiferimento.Text = "ARC di riferimento"
        Me.lbArcRiferimento.UseMnemonic = False
        '
        'edDataElaborazione
        '
        Me.edDataElaborazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDataElaborazione.Location = New System.Drawing.Point(136, 24)
        Me.edDataElaborazione.Name = "edDataElaborazione"
        Me.edDataElaborazione.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDataElaborazione.Properties.Appearance.Options.UseBackColor = True
        Me.edDataElaborazione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDataElaborazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDataElaborazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDataElaborazione.Properties.MaxLength = 65536
        Me.edDataElaborazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDataElaborazione.Size = New System.Drawing.Size(100, 20)
        '
        'lbDataElaborazione
        '
        Me.lbDataElaborazione.BackColor = System.Drawing.Color.Transparent
        Me.lbDataElaborazione.Location = New System.Drawing.Point(4, 24)
        Me.lbDataElaborazione.Name = "lbDataElaborazione"
        Me.lbDataElaborazione.SOLNONEXBordeStyle = SytaVan.SOLNONEXLabel.SOLNONEXBorderStyle.NoBorder
        Me.lbDataElaborazione.Size = New System.Drawing.Size(128, 20)
        Me.lbDataElaborazione.Text = "Data elaborazione"
        Me.lbDataElaborazione.UseMnemonic = False
        '
        'FRM15HH10
        '
        Me.ClientSize = New System.Drawing.Size(1341, 511)
        Me.Controls.Add(Me.pnIE)
        Me.MaximizeBox = False
        Me.Name = "FRM15HH10"
        Me.Text = "ANNULLAMENTO EAD"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnIE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnIE.ResumeLayout(False)
        Me.flpIE.ResumeLayout(False)
        CType(Me.fmParametri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmParametri.ResumeLayout(False)
        CType(Me.cbLinguaInformazioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAnnullamentoInformazioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbMotivoAnnullamento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edArcRiferimento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#Region "Design controlli sul form"

#Region "PnIE: Pannello contenitore impostazioni IE"

    Public WithEvents pnIE As SytaVan.SOLNONEXPanel
    Public WithEvents flpIE As SytaVan.SOLNONEXFlowLayoutPanel
    Public WithEvents fmParametri As SytaVan.SOLNONEXGroupBox
    Public WithEvents edDataElaborazione As SytaVan.SOLNONEXTextBoxData
    Public WithEvents lbDataElaborazione As SytaVan.SOLNONEXLabel
    Public WithEvents edArcRiferimento As SytaVan.SOLNONEXTextBoxStr
    Public WithEvents lbArcRiferimento As SytaVan.SOLNONEXLabel
    Public WithEvents cmdInvioReale As SytaVan.SOLNONEXButton
    Public WithEvents cmdInvioProva As SytaVan.SOLNONEXButton
    Public WithEvents cbMotivoAnnullamento As SytaVan.SOLNONEXComboBox
    Public WithEvents lbMotivoAnnullamento As SytaVan.SOLNONEXLabel
    Public WithEvents cbLinguaInformazioni As SytaVan.SOLNONEXComboBox
    Public WithEvents lbLinguaInformazioni As SytaVan.SOLNONEXLabel
    Public WithEvents edAnnullamentoInformazioni As SytaVan.SOLNONEXTextBoxStr
    Public WithEvents lbAnnullamentoInformazioni As SytaVan.SOLNONEXLabel

#End Region

#End Region

End Class

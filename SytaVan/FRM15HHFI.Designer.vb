Partial Class FRM15HHFI
    Inherits FRM__CHIL

#Region " Windows Form Designer generated code "

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents pnIE As NTSPanel
    Public WithEvents flpIE As NTSFlowLayoutPanel
    Public WithEvents fmParametri As NTSGroupBox
    Public WithEvents edDataElaborazione As NTSTextBoxData
    Public WithEvents lbDataElaborazione As NTSLabel
    Public WithEvents edFile As NTSTextBoxStr
    Public WithEvents lbArcRiferimento As NTSLabel
    Public WithEvents cmdCaricaArc As NTSButton
    Public WithEvents cmdInvioProva As NTSButton
    Public WithEvents cmdInvioReale As NTSButton

    Public Overridable Sub InitializeComponent()
        pnIE = New NTSPanel()
        flpIE = New NTSFlowLayoutPanel()
        fmParametri = New NTSGroupBox()
        cmdInvioReale = New NTSButton()
        cmdCaricaArc = New NTSButton()
        cmdInvioProva = New NTSButton()
        edFile = New NTSTextBoxStr()
        lbArcRiferimento = New NTSLabel()
        edDataElaborazione = New NTSTextBoxData()
        lbDataElaborazione = New NTSLabel()
        CType(dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pnIE, System.ComponentModel.ISupportInitialize).BeginInit()
        pnIE.SuspendLayout()
        flpIE.SuspendLayout()
        CType(fmParametri, System.ComponentModel.ISupportInitialize).BeginInit()
        fmParametri.SuspendLayout()
        CType(edFile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' pnIE
        ' 
        pnIE.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        pnIE.Controls.Add(flpIE)
        pnIE.Dock = DockStyle.Fill
        pnIE.Location = New Point(0, 0)
        pnIE.Name = "pnIE"
        pnIE.Size = New Size(1341, 511)
        ' 
        ' flpIE
        ' 
        flpIE.AllowDrop = True
        flpIE.AutoScroll = True
        flpIE.Controls.Add(fmParametri)
        flpIE.Dock = DockStyle.Fill
        flpIE.Location = New Point(0, 0)
        flpIE.Name = "flpIE"
        flpIE.Size = New Size(1341, 511)
        flpIE.TabIndex = 0
        ' 
        ' fmParametri
        ' 
        fmParametri.AllowDrop = True
        fmParametri.Appearance.BackColor = Color.Transparent
        fmParametri.Appearance.Options.UseBackColor = True
        fmParametri.Controls.Add(cmdInvioReale)
        fmParametri.Controls.Add(cmdCaricaArc)
        fmParametri.Controls.Add(cmdInvioProva)
        fmParametri.Controls.Add(edFile)
        fmParametri.Controls.Add(lbArcRiferimento)
        fmParametri.Controls.Add(edDataElaborazione)
        fmParametri.Controls.Add(lbDataElaborazione)
        fmParametri.Location = New Point(4, 4)
        fmParametri.Margin = New Padding(4)
        fmParametri.Name = "fmParametri"
        fmParametri.Size = New Size(688, 248)
        fmParametri.Text = "TESTATA"
        fmParametri.Tile = True
        fmParametri.TileIndex = 0
        ' 
        ' cmdInvioReale
        ' 
        cmdInvioReale.Location = New Point(576, 200)
        cmdInvioReale.Name = "cmdInvioReale"
        cmdInvioReale.Size = New Size(96, 40)
        cmdInvioReale.Text = "Invio reale"
        ' 
        ' cmdCaricaArc
        ' 
        cmdCaricaArc.Location = New Point(432, 48)
        cmdCaricaArc.Name = "cmdCaricaArc"
        cmdCaricaArc.Size = New Size(76, 26)
        cmdCaricaArc.Text = "Carica"
        ' 
        ' cmdInvioProva
        ' 
        cmdInvioProva.Location = New Point(472, 200)
        cmdInvioProva.Name = "cmdInvioProva"
        cmdInvioProva.Size = New Size(96, 40)
        cmdInvioProva.Text = "Invio prova"
        ' 
        ' edFile
        ' 
        edFile.EditValue = ""
        edFile.Location = New Point(136, 48)
        edFile.Name = "edFile"
        edFile.Properties.AppearanceDisabled.ForeColor = Color.Black
        edFile.Properties.AppearanceDisabled.Options.UseForeColor = True
        edFile.Properties.AutoHeight = False
        edFile.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        edFile.Properties.MaxLength = 65536
        edFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        edFile.Size = New Size(288, 20)
        ' 
        ' lbArcRiferimento
        ' 
        lbArcRiferimento.BackColor = Color.Transparent
        lbArcRiferimento.Location = New Point(4, 48)
        lbArcRiferimento.Name = "lbArcRiferimento"
        lbArcRiferimento.NTSBordeStyle = NTSLabel.NTSBorderStyle.TopAndBottom
        lbArcRiferimento.Size = New Size(128, 20)
        lbArcRiferimento.Text = "File da firmare"
        lbArcRiferimento.UseMnemonic = False
        ' 
        ' edDataElaborazione
        ' 
        edDataElaborazione.Cursor = Cursors.Default
        edDataElaborazione.Location = New Point(136, 24)
        edDataElaborazione.Name = "edDataElaborazione"
        edDataElaborazione.Properties.Appearance.BackColor = Color.White
        edDataElaborazione.Properties.Appearance.Options.UseBackColor = True
        edDataElaborazione.Properties.AppearanceDisabled.ForeColor = Color.Black
        edDataElaborazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        edDataElaborazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        edDataElaborazione.Properties.MaxLength = 65536
        edDataElaborazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        edDataElaborazione.Size = New Size(100, 20)
        ' 
        ' lbDataElaborazione
        ' 
        lbDataElaborazione.BackColor = Color.Transparent
        lbDataElaborazione.Location = New Point(4, 24)
        lbDataElaborazione.Name = "lbDataElaborazione"
        lbDataElaborazione.NTSBordeStyle = NTSLabel.NTSBorderStyle.TopAndBottom
        lbDataElaborazione.Size = New Size(128, 20)
        lbDataElaborazione.Text = "Data elaborazione"
        lbDataElaborazione.UseMnemonic = False
        ' 
        ' FRM15HHFI
        ' 
        ClientSize = New Size(1341, 511)
        Controls.Add(pnIE)
        MaximizeBox = False
        Name = "FRM15HHFI"
        Text = "FIRMA E INVIA FILE"
        CType(dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pnIE, System.ComponentModel.ISupportInitialize).EndInit()
        pnIE.ResumeLayout(False)
        flpIE.ResumeLayout(False)
        CType(fmParametri, System.ComponentModel.ISupportInitialize).EndInit()
        fmParametri.ResumeLayout(False)
        CType(edFile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
#End Region

End Class

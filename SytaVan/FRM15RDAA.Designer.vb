Partial Class FRM15RDAA
    Inherits SytaVan.FRM__CHIL

    Private components As System.ComponentModel.IContainer

    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbStrumenti As NTSBarSubItem
    Public WithEvents tlbImpostaStampante As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Public WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
    Friend WithEvents NtsPanel1 As SytaVan.NTSPanel
    Friend WithEvents fm15Gradi As SytaVan.NTSGroupBox
    Friend WithEvents edDataFine As SytaVan.NTSTextBoxData
    Friend WithEvents edDataInizio As SytaVan.NTSTextBoxData
    Friend WithEvents lbDataFine As SytaVan.NTSLabel
    Friend WithEvents lbDataInizio As SytaVan.NTSLabel
    Friend WithEvents cbTipoStampa As SytaVan.NTSComboBox
    Friend WithEvents lbTipoStampa As SytaVan.NTSLabel

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.NtsPanel1 = New SytaVan.NTSPanel()
        Me.fm15Gradi = New SytaVan.NTSGroupBox()
        Me.cbTipoStampa = New SytaVan.NTSComboBox()
        Me.lbTipoStampa = New SytaVan.NTSLabel()
        Me.edDataFine = New SytaVan.NTSTextBoxData()
        Me.edDataInizio = New SytaVan.NTSTextBoxData()
        Me.lbDataFine = New SytaVan.NTSLabel()
        Me.lbDataInizio = New SytaVan.NTSLabel()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel1.SuspendLayout()
        CType(Me.fm15Gradi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fm15Gradi.SuspendLayout()
        CType(Me.cbTipoStampa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDataFine.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDataInizio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbStampa, Me.tlbStampaVideo, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbImpostaStampante})
        Me.NtsBarManager1.MaxItemId = 17
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Id = 4
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "Stampa video"
        Me.tlbStampaVideo.Id = 5
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Id = 15
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta Stampante"
        Me.tlbImpostaStampante.Id = 16
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Id = 11
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Id = 12
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'NtsPanel1
        '
        Me.NtsPanel1.AllowDrop = True
        Me.NtsPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel1.Appearance.Options.UseBackColor = True
        Me.NtsPanel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel1.Controls.Add(Me.fm15Gradi)
        Me.NtsPanel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.NtsPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NtsPanel1.Location = New System.Drawing.Point(0, 24)
        Me.NtsPanel1.Name = "NtsPanel1"
        Me.NtsPanel1.Size = New System.Drawing.Size(351, 190)
        Me.NtsPanel1.TabIndex = 4
        Me.NtsPanel1.Text = "NtsPanel1"
        '
        'fm15Gradi
        '
        Me.fm15Gradi.AllowDrop = True
        Me.fm15Gradi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fm15Gradi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fm15Gradi.Appearance.Options.UseBackColor = True
        Me.fm15Gradi.Controls.Add(Me.cbTipoStampa)
        Me.fm15Gradi.Controls.Add(Me.lbTipoStampa)
        Me.fm15Gradi.Controls.Add(Me.edDataFine)
        Me.fm15Gradi.Controls.Add(Me.edDataInizio)
        Me.fm15Gradi.Controls.Add(Me.lbDataFine)
        Me.fm15Gradi.Controls.Add(Me.lbDataInizio)
        Me.fm15Gradi.Cursor = System.Windows.Forms.Cursors.Default
        Me.fm15Gradi.Location = New System.Drawing.Point(12, 6)
        Me.fm15Gradi.Name = "fm15Gradi"
        Me.fm15Gradi.Size = New System.Drawing.Size(327, 172)
        Me.fm15Gradi.TabIndex = 0
        Me.fm15Gradi.Text = "Selezione dati"
        '
        'cbTipoStampa
        '
        Me.cbTipoStampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTipoStampa.DataSource = Nothing
        Me.cbTipoStampa.DisplayMember = ""
        Me.cbTipoStampa.Location = New System.Drawing.Point(8, 54)
        Me.cbTipoStampa.Name = "cbTipoStampa"
        Me.cbTipoStampa.NTSDbField = ""
        Me.cbTipoStampa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipoStampa.Properties.DropDownRows = 30
        Me.cbTipoStampa.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipoStampa.SelectedValue = ""
        Me.cbTipoStampa.Size = New System.Drawing.Size(125, 20)
        Me.cbTipoStampa.TabIndex = 25
        Me.cbTipoStampa.ValueMember = ""
        '
        'lbTipoStampa
        '
        Me.lbTipoStampa.AutoSize = True
        Me.lbTipoStampa.BackColor = System.Drawing.Color.Transparent
        Me.lbTipoStampa.Location = New System.Drawing.Point(5, 38)
        Me.lbTipoStampa.Name = "lbTipoStampa"
        Me.lbTipoStampa.NTSDbField = ""
        Me.lbTipoStampa.Size = New System.Drawing.Size(65, 13)
        Me.lbTipoStampa.TabIndex = 24
        Me.lbTipoStampa.Text = "Tipo stampa"
        Me.lbTipoStampa.Tooltip = ""
        Me.lbTipoStampa.UseMnemonic = False
        Me.lbTipoStampa.Visible = False
        '
        'edDataFine
        '
        Me.edDataFine.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDataFine.Location = New System.Drawing.Point(131, 102)
        Me.edDataFine.Name = "edDataFine"
        Me.edDataFine.NTSDbField = ""
        Me.edDataFine.NTSForzaVisZoom = False
        Me.edDataFine.NTSOldValue = ""
        Me.edDataFine.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDataFine.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDataFine.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDataFine.Properties.MaxLength = 65536
        Me.edDataFine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDataFine.Size = New System.Drawing.Size(100, 20)
        Me.edDataFine.TabIndex = 9
        '
        'edDataInizio
        '
        Me.edDataInizio.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDataInizio.Location = New System.Drawing.Point(8, 102)
        Me.edDataInizio.Name = "edDataInizio"
        Me.edDataInizio.NTSDbField = ""
        Me.edDataInizio.NTSForzaVisZoom = False
        Me.edDataInizio.NTSOldValue = ""
        Me.edDataInizio.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDataInizio.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDataInizio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDataInizio.Properties.MaxLength = 65536
        Me.edDataInizio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDataInizio.Size = New System.Drawing.Size(100, 20)
        Me.edDataInizio.TabIndex = 8
        '
        'lbDataFine
        '
        Me.lbDataFine.AutoSize = True
        Me.lbDataFine.BackColor = System.Drawing.Color.Transparent
        Me.lbDataFine.Location = New System.Drawing.Point(128, 85)
        Me.lbDataFine.Name = "lbDataFine"
        Me.lbDataFine.NTSDbField = ""
        Me.lbDataFine.Size = New System.Drawing.Size(51, 13)
        Me.lbDataFine.TabIndex = 7
        Me.lbDataFine.Text = "Data fine"
        Me.lbDataFine.Tooltip = ""
        Me.lbDataFine.UseMnemonic = False
        Me.lbDataFine.Visible = False
        '
        'lbDataInizio
        '
        Me.lbDataInizio.AutoSize = True
        Me.lbDataInizio.BackColor = System.Drawing.Color.Transparent
        Me.lbDataInizio.Location = New System.Drawing.Point(5, 85)
        Me.lbDataInizio.Name = "lbDataInizio"
        Me.lbDataInizio.NTSDbField = ""
        Me.lbDataInizio.Size = New System.Drawing.Size(56, 13)
        Me.lbDataInizio.TabIndex = 3
        Me.lbDataInizio.Text = "Data inizio"
        Me.lbDataInizio.Tooltip = ""
        Me.lbDataInizio.UseMnemonic = False
        Me.lbDataInizio.Visible = False
        '
        'FRM15RDAA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(351, 214)
        Me.Controls.Add(Me.NtsPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15RDAA"
        Me.Text = "REGISTRO SCARICO DAA"
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel1.ResumeLayout(False)
        CType(Me.fm15Gradi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fm15Gradi.ResumeLayout(False)
        Me.fm15Gradi.PerformLayout()
        CType(Me.cbTipoStampa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDataFine.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDataInizio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

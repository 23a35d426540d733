Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports SytaVan.CLN__STD
Imports SytaVan.CLS__STD

Partial Class FRM15PAMC
    Inherits SytaVan.FRM__CHIL

    Private Sub InitializeComponentPart4()

        '
        'lbPmc_graspicausale
        '
        Me.lbPmc_graspicausale.Name = "lbPmc_graspicausale"
        Me.lbPmc_graspicausale.Size = New System.Drawing.Size(63, 13)
        Me.lbPmc_graspicausale.Text = "Causale (C)"
        Me.lbPmc_graspicausale.UseMnemonic = False
        '
        'edPmc_graspicausale
        '
        Me.edPmc_graspicausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_graspicausale.EditValue = "0"
        Me.edPmc_graspicausale.Location = New System.Drawing.Point(92, 56)
        Me.edPmc_graspicausale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_graspicausale.Name = "edPmc_graspicausale"
        Me.edPmc_graspicausale.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_graspicausale.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_graspicausale.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_graspicausale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_graspicausale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_graspicausale.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_graspicausale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_graspicausale.Properties.MaxLength = 65536
        Me.edPmc_graspicausale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_graspicausale.Size = New System.Drawing.Size(80, 20)
        '
        'lbXx_graspicausale
        '
        Me.lbXx_graspicausale.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_graspicausale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_graspicausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_graspicausale.Location = New System.Drawing.Point(236, 56)
        Me.lbXx_graspicausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_graspicausale.Name = "lbXx_graspicausale"
        Me.lbXx_graspicausale.Size = New System.Drawing.Size(430, 22)
        Me.lbXx_graspicausale.UseMnemonic = False
        '
        'lbXx_graspicod
        '
        Me.lbXx_graspicod.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_graspicod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_graspicod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_graspicod.Location = New System.Drawing.Point(236, 28)
        Me.lbXx_graspicod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_graspicod.Name = "lbXx_graspicod"
        Me.lbXx_graspicod.Size = New System.Drawing.Size(430, 25)
        Me.lbXx_graspicod.UseMnemonic = False
        '
        'lbPmc_graspicod
        '
        Me.lbPmc_graspicod.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_graspicod.Location = New System.Drawing.Point(9, 36)
        Me.lbPmc_graspicod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_graspicod.Name = "lbPmc_graspicod"
        Me.lbPmc_graspicod.Size = New System.Drawing.Size(43, 13)
        Me.lbPmc_graspicod.Text = "Articolo"
        Me.lbPmc_graspicod.UseMnemonic = False
        '
        'edPmc_graspicod
        '
        Me.edPmc_graspicod.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_graspicod.EditValue = ""
        Me.edPmc_graspicod.Location = New System.Drawing.Point(92, 28)
        Me.edPmc_graspicod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_graspicod.Name = "edPmc_graspicod"
        Me.edPmc_graspicod.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_graspicod.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_graspicod.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_graspicod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edPmc_graspicod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_graspicod.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_graspicod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_graspicod.Properties.MaxLength = 65536
        Me.edPmc_graspicod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_graspicod.Size = New System.Drawing.Size(133, 20)
        '
        'lbPmc_graspigiorni
        '
        Me.lbPmc_graspigiorni.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_graspigiorni.Location = New System.Drawing.Point(9, 87)
        Me.lbPmc_graspigiorni.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_graspigiorni.Name = "lbPmc_graspigiorni"
        Me.lbPmc_graspigiorni.Size = New System.Drawing.Size(34, 13)
        Me.lbPmc_graspigiorni.Text = "Giorni"
        Me.lbPmc_graspigiorni.UseMnemonic = False
        '
        'edPmc_graspigiorni
        '
        Me.edPmc_graspigiorni.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_graspigiorni.EditValue = "0"
        Me.edPmc_graspigiorni.Location = New System.Drawing.Point(92, 84)
        Me.edPmc_graspigiorni.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_graspigiorni.Name = "edPmc_graspigiorni"
        Me.edPmc_graspigiorni.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_graspigiorni.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_graspigiorni.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_graspigiorni.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_graspigiorni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_graspigiorni.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_graspigiorni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_graspigiorni.Properties.MaxLength = 65536
        Me.edPmc_graspigiorni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_graspigiorni.Size = New System.Drawing.Size(80, 20)
        '
        'lbPmc_graspiperc
        '
        Me.lbPmc_graspiperc.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_graspiperc.Location = New System.Drawing.Point(233, 87)
        Me.lbPmc_graspiperc.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_graspiperc.Name = "lbPmc_graspiperc"
        Me.lbPmc_graspiperc.Size = New System.Drawing.Size(64, 13)
        Me.lbPmc_graspiperc.Text = "Percentuale"
        Me.lbPmc_graspiperc.UseMnemonic = False
        '
        'edPmc_graspiperc
        '
        Me.edPmc_graspiperc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.edPmc_graspiperc.EditValue = "0"
        Me.edPmc_graspiperc.Location = New System.Drawing.Point(538, 84)
        Me.edPmc_graspiperc.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_graspiperc.Name = "edPmc_graspiperc"
        Me.edPmc_graspiperc.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_graspiperc.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_graspiperc.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_graspiperc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_graspiperc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_graspiperc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_graspiperc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_graspiperc.Properties.MaxLength = 65536
        Me.edPmc_graspiperc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_graspiperc.Size = New System.Drawing.Size(128, 20)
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbZoom, Me.tlbPrimo, Me.tlbPrecedente, Me.tlbSuccessivo, Me.tlbUltimo, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbSimulazione, Me.tlbStampa, Me.tlbStampavideo, Me.tlbEsci, Me.tlbGuida})
        Me.NtsBarManager1.MaxItemId = 14
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrimo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrecedente), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSuccessivo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbUltimo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampavideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbNuovo
        '
        Me.tlbNuovo.Caption = "Nuovo"
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys))
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Aggiorna"
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(System.Windows.Forms.Keys.F9, System.Windows.Forms.Keys))
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Id = 3
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(System.Windows.Forms.Keys.F8, System.Windows.Forms.Keys))
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Id = 2
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys))
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Id = 4
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(System.Windows.Forms.Keys.F5, System.Windows.Forms.Keys))
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
        '
        'tlbPrimo
        '
        Me.tlbPrimo.Caption = "Primo"
        Me.tlbPrimo.Id = 5
        Me.tlbPrimo.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P))
        Me.tlbPrimo.Name = "tlbPrimo"
        Me.tlbPrimo.Visible = True
        '
        'tlbPrecedente
        '
        Me.tlbPrecedente.Caption = "Precedente"
        Me.tlbPrecedente.Id = 6
        Me.tlbPrecedente.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R))
        Me.tlbPrecedente.Name = "tlbPrecedente"
        Me.tlbPrecedente.Visible = True
        '
        'tlbSuccessivo
        '
        Me.tlbSuccessivo.Caption = "Successivo"
        Me.tlbSuccessivo.Id = 7
        Me.tlbSuccessivo.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S))
        Me.tlbSuccessivo.Name = "tlbSuccessivo"
        Me.tlbSuccessivo.Visible = True
        '
        'tlbUltimo
        '
        Me.tlbUltimo.Caption = "Ultimo"
        Me.tlbUltimo.Id = 8
        Me.tlbUltimo.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V))
        Me.tlbUltimo.Name = "tlbUltimo"
        Me.tlbUltimo.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Id = 22
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSimulazione, True)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta stampante"
        Me.tlbImpostaStampante.Id = 25
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.Visible = True
        '
        'tlbSimulazione
        '
        Me.tlbSimulazione.Caption = "Simulazione calcolo"
        Me.tlbSimulazione.Id = 26
        Me.tlbSimulazione.Name = "tlbSimulazione"
        Me.tlbSimulazione.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Id = 9
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(System.Windows.Forms.Keys.F6, System.Windows.Forms.Keys))
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampavideo
        '
        Me.tlbStampavideo.Caption = "StampaVideo"
        Me.tlbStampavideo.Id = 10
        Me.tlbStampavideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(System.Windows.Forms.Keys.F12, System.Windows.Forms.Keys))
        Me.tlbStampavideo.Name = "tlbStampavideo"
        Me.tlbStampavideo.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Id = 13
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
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.barDockControlTop.Size = New System.Drawing.Size(1338, 29)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 692)
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1338, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 29)
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 663)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1338, 29)
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 663)
        '
        'lbPmc_tipobfsfecciatura
        '
        Me.lbPmc_tipobfsfecciatura.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_tipobfsfecciatura.Location = New System.Drawing.Point(4, 48)
        Me.lbPmc_tipobfsfecciatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_tipobfsfecciatura.Name = "lbPmc_tipobfsfecciatura"
        Me.lbPmc_tipobfsfecciatura.Size = New System.Drawing.Size(136, 20)
        Me.lbPmc_tipobfsfecciatura.Text = "Tipo bolla/ft. sfecciatura"
        Me.lbPmc_tipobfsfecciatura.UseMnemonic = False
        '
        'lbXx_tipobfsfecciatura
        '
        Me.lbXx_tipobfsfecciatura.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_tipobfsfecciatura.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_tipobfsfecciatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_tipobfsfecciatura.Location = New System.Drawing.Point(240, 48)
        Me.lbXx_tipobfsfecciatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_tipobfsfecciatura.Name = "lbXx_tipobfsfecciatura"
        Me.lbXx_tipobfsfecciatura.Size = New System.Drawing.Size(380, 20)
        Me.lbXx_tipobfsfecciatura.UseMnemonic = False
        '
        'edPmc_tipobfsfecciatura
        '
        Me.edPmc_tipobfsfecciatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_tipobfsfecciatura.EditValue = "0"
        Me.edPmc_tipobfsfecciatura.Location = New System.Drawing.Point(140, 48)
        Me.edPmc_tipobfsfecciatura.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_tipobfsfecciatura.Name = "edPmc_tipobfsfecciatura"
        Me.edPmc_tipobfsfecciatura.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_tipobfsfecciatura.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_tipobfsfecciatura.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_tipobfsfecciatura.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_tipobfsfecciatura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_tipobfsfecciatura.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_tipobfsfecciatura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_tipobfsfecciatura.Properties.MaxLength = 65536
        Me.edPmc_tipobfsfecciatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_tipobfsfecciatura.Size = New System.Drawing.Size(92, 20)
        '
        'lbPmc_tipobfsvinatura
        '
        Me.lbPmc_tipobfsvinatura.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_tipobfsvinatura.Location = New System.Drawing.Point(4, 72)
        Me.lbPmc_tipobfsvinatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_tipobfsvinatura.Name = "lbPmc_tipobfsvinatura"
        Me.lbPmc_tipobfsvinatura.Size = New System.Drawing.Size(128, 20)
        Me.lbPmc_tipobfsvinatura.Text = "Tipo bolla/ft. svinatura"
        Me.lbPmc_tipobfsvinatura.UseMnemonic = False
        '
        'lbXx_tipobfsvinatura
        '
        Me.lbXx_tipobfsvinatura.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_tipobfsvinatura.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_tipobfsvinatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_tipobfsvinatura.Location = New System.Drawing.Point(240, 72)
        Me.lbXx_tipobfsvinatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_tipobfsvinatura.Name = "lbXx_tipobfsvinatura"
        Me.lbXx_tipobfsvinatura.Size = New System.Drawing.Size(380, 20)
        Me.lbXx_tipobfsvinatura.UseMnemonic = False
        '
        'edPmc_tipobfsvinatura
        '
        Me.edPmc_tipobfsvinatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_tipobfsvinatura.EditValue = "0"
        Me.edPmc_tipobfsvinatura.Location = New System.Drawing.Point(140, 72)
        Me.edPmc_tipobfsvinatura.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_tipobfsvinatura.Name = "edPmc_tipobfsvinatura"
        Me.edPmc_tipobfsvinatura.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_tipobfsvinatura.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_tipobfsvinatura.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_tipobfsvinatura.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_tipobfsvinatura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_tipobfsvinatura.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_tipobfsvinatura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_tipobfsvinatura.Properties.MaxLength = 65536
        Me.edPmc_tipobfsvinatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_tipobfsvinatura.Size = New System.Drawing.Size(92, 20)
        '
        'FRM15PAMC
        '
        Me.ClientSize = New System.Drawing.Size(1338, 692)
        Me.Controls.Add(Me.pn15Gradi)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.MaximizeBox = False
        Me.Name = "FRM15PAMC"
        Me.Text = "PARAMETRI MOVIMENTI DI CANTINA"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pn15Gradi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pn15Gradi.ResumeLayout(False)
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel1.ResumeLayout(False)
        CType(Me.NtsPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel2.ResumeLayout(False)
        CType(Me.edPmc_codart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_tipobfpigiatura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_tipobf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_pigiatura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_acquisto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmPigiato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmPigiato.ResumeLayout(False)
        CType(Me.edPmc_pigiatocausalecar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_pigiatocausale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_pigiatocod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmVino, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmVino.ResumeLayout(False)
        CType(Me.edPmc_vinocausale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinocod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinogiorni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmFeccia2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFeccia2.ResumeLayout(False)
        CType(Me.edPmc_feccia2causale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_feccia2cod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_feccia2giorni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_feccia2perc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmVinonuovo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmVinonuovo.ResumeLayout(False)
        CType(Me.edPmc_vinofercausalecar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinofercausale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinofercod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinofergiorni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_massavol.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPmc_aggmassavol.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPmc_aggvasca.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmFeccia1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFeccia1.ResumeLayout(False)
        CType(Me.edPmc_feccia1causale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_feccia1cod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_feccia1giorni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_feccia1perc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmMPF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmMPF.ResumeLayout(False)
        CType(Me.edPmc_mostocausalecar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_mostocausale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_mostocod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_mostogiorni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_massavolmpf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPmc_aggmassavolmpf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPmc_aggvascampf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmVinaccia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmVinaccia.ResumeLayout(False)
        CType(Me.edPmc_vinacciacausale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinacciacod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinacciagiorni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsTextBoxNum1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_vinacciaperc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmMostoKG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmMostoKG.ResumeLayout(False)
        CType(Me.edPmc_mostokgcausalecar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_mostokgcausale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_mostokgcod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmRaspi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmRaspi.ResumeLayout(False)
        CType(Me.edPmc_graspicausale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_graspicod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_graspigiorni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_graspiperc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_tipobfsfecciatura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPmc_tipobfsvinatura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

Imports SytaVan.CLN__STD

Partial Public Class FRM15ANCO
    Inherits FRM__CHIL

    Private Sub InitializeComponentPart5()
        ' 
        ' edXx_descr1
        ' 
        edXx_descr1.NTSBordeStyle = NTSLabel.NTSBorderStyle.[Default]
        edXx_descr1.Size = New System.Drawing.Size(450, 22)
        edXx_descr1.TabIndex = 46
        edXx_descr1.Tooltip = ""
        edXx_descr1.UseMnemonic = False
        ' 
        ' edXx_indir
        ' 
        edXx_indir.BackColor = System.Drawing.Color.Transparent
        edXx_indir.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        edXx_indir.Cursor = System.Windows.Forms.Cursors.Default
        edXx_indir.Location = New System.Drawing.Point(92, 105)
        edXx_indir.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        edXx_indir.Name = "edXx_indir"
        edXx_indir.NTSBordeStyle = NTSLabel.NTSBorderStyle.[Default]
        edXx_indir.Size = New System.Drawing.Size(450, 22)
        edXx_indir.TabIndex = 634
        edXx_indir.Tooltip = ""
        edXx_indir.UseMnemonic = False
        ' 
        ' lbXx_descr2
        ' 
        lbXx_descr2.BackColor = System.Drawing.Color.Transparent
        lbXx_descr2.Location = New System.Drawing.Point(15, 77)
        lbXx_descr2.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        lbXx_descr2.Name = "lbXx_descr2"
        lbXx_descr2.NTSBordeStyle = NTSLabel.NTSBorderStyle.[Default]
        lbXx_descr2.Size = New System.Drawing.Size(34, 13)
        lbXx_descr2.TabIndex = 7
        lbXx_descr2.Text = "Nome"
        lbXx_descr2.Tooltip = ""
        lbXx_descr2.UseMnemonic = False
        ' 
        ' lbXx_descr1
        ' 
        lbXx_descr1.BackColor = System.Drawing.Color.Transparent
        lbXx_descr1.Location = New System.Drawing.Point(15, 45)
        lbXx_descr1.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        lbXx_descr1.Name = "lbXx_descr1"
        lbXx_descr1.NTSBordeStyle = NTSLabel.NTSBorderStyle.[Default]
        lbXx_descr1.Size = New System.Drawing.Size(52, 13)
        lbXx_descr1.TabIndex = 2
        lbXx_descr1.Text = "Cognome"
        lbXx_descr1.Tooltip = ""
        lbXx_descr1.UseMnemonic = False
        ' 
        ' edAn_conto
        ' 
        edAn_conto.Cursor = System.Windows.Forms.Cursors.Default
        edAn_conto.EditValue = "0"
        edAn_conto.Location = New System.Drawing.Point(92, 17)
        edAn_conto.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        edAn_conto.Name = "edAn_conto"
        edAn_conto.Properties.Appearance.BackColor = System.Drawing.Color.White
        edAn_conto.Properties.Appearance.Options.UseBackColor = True
        edAn_conto.Properties.Appearance.Options.UseTextOptions = True
        edAn_conto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        edAn_conto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        edAn_conto.Properties.AppearanceDisabled.Options.UseForeColor = True
        edAn_conto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        edAn_conto.Properties.MaxLength = 65536
        edAn_conto.RightToLeft = System.Windows.Forms.RightToLeft.No
        edAn_conto.Size = New System.Drawing.Size(127, 20)
        edAn_conto.TabIndex = 1
        ' 
        ' NtsBarManager1
        ' 
        NtsBarManager1.AllowCustomization = False
        NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {tlbMain})
        NtsBarManager1.DockControls.Add(barDockControlTop)
        NtsBarManager1.DockControls.Add(barDockControlBottom)
        NtsBarManager1.DockControls.Add(barDockControlLeft)
        NtsBarManager1.DockControls.Add(barDockControlRight)
        NtsBarManager1.Form = Me
        NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {tlbNuovo, tlbStrumenti, tlbSalva, tlbCancella, tlbRipristina, tlbZoom, tlbPrimo, tlbPrecedente, tlbSuccessivo, tlbUltimo, tlbRecordCancella, tlbRecordRipristina, tlbStampa, tlbRicalcoloRese, tlbStampavideo, tlbStampa2, tlbStampavideo2, tlbEsci, tlbGuida})
        NtsBarManager1.MaxItemId = 14
        ' 
        ' tlbMain
        ' 
        tlbMain.BarName = "tlbMain"
        tlbMain.DockCol = 0
        tlbMain.DockRow = 0
        tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(tlbStrumenti), New DevExpress.XtraBars.LinkPersistInfo(tlbPrimo, True), New DevExpress.XtraBars.LinkPersistInfo(tlbPrecedente), New DevExpress.XtraBars.LinkPersistInfo(tlbSuccessivo), New DevExpress.XtraBars.LinkPersistInfo(tlbUltimo), New DevExpress.XtraBars.LinkPersistInfo(tlbRecordCancella, True), New DevExpress.XtraBars.LinkPersistInfo(tlbRecordRipristina), New DevExpress.XtraBars.LinkPersistInfo(tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(tlbStampavideo), New DevExpress.XtraBars.LinkPersistInfo(tlbStampa2, True), New DevExpress.XtraBars.LinkPersistInfo(tlbStampavideo2), New DevExpress.XtraBars.LinkPersistInfo(tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(tlbEsci)})
        tlbMain.OptionsBar.AllowQuickCustomization = False
        tlbMain.OptionsBar.DisableClose = True
        tlbMain.OptionsBar.DrawDragBorder = False
        tlbMain.OptionsBar.UseWholeRow = True
        tlbMain.Text = "tlbMain"
        ' 
        ' tlbNuovo
        ' 
        tlbNuovo.Caption = "Nuovo"
        tlbNuovo.GlyphPath = ""
        tlbNuovo.Id = 0
        tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        tlbNuovo.Name = "tlbNuovo"
        tlbNuovo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        tlbNuovo.Visible = True
        ' 
        ' tlbSalva
        ' 
        tlbSalva.Caption = "Aggiorna"
        tlbSalva.GlyphPath = ""
        tlbSalva.Id = 1
        tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        tlbSalva.Name = "tlbSalva"
        tlbSalva.Visible = True
        ' 
        ' tlbRipristina
        ' 
        tlbRipristina.Caption = "Ripristina"
        tlbRipristina.GlyphPath = ""
        tlbRipristina.Id = 3
        tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        tlbRipristina.Name = "tlbRipristina"
        tlbRipristina.Visible = True
        ' 
        ' tlbCancella
        ' 
        tlbCancella.Caption = "Cancella"
        tlbCancella.GlyphPath = ""
        tlbCancella.Id = 2
        tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        tlbCancella.Name = "tlbCancella"
        tlbCancella.Visible = True
        ' 
        ' tlbZoom
        ' 
        tlbZoom.Caption = "Zoom"
        tlbZoom.GlyphPath = ""
        tlbZoom.Id = 4
        tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        tlbZoom.Name = "tlbZoom"
        tlbZoom.Visible = True
        ' 
        ' tlbPrimo
        ' 
        tlbPrimo.Caption = "Primo"
        tlbPrimo.GlyphPath = ""
        tlbPrimo.Id = 5
        tlbPrimo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.P Or System.Windows.Forms.Keys.Control)
        tlbPrimo.Name = "tlbPrimo"
        tlbPrimo.Visible = True
        ' 
        ' tlbPrecedente
        ' 
        tlbPrecedente.Caption = "Precedente"
        tlbPrecedente.GlyphPath = ""
        tlbPrecedente.Id = 6
        tlbPrecedente.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.R Or System.Windows.Forms.Keys.Control)
        tlbPrecedente.Name = "tlbPrecedente"
        tlbPrecedente.Visible = True
        ' 
        ' tlbSuccessivo
        ' 
        tlbSuccessivo.Caption = "Successivo"
        tlbSuccessivo.GlyphPath = ""
        tlbSuccessivo.Id = 7
        tlbSuccessivo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control)
        tlbSuccessivo.Name = "tlbSuccessivo"
        tlbSuccessivo.Visible = True
        ' 
        ' tlbUltimo
        ' 
        tlbUltimo.Caption = "Ultimo"
        tlbUltimo.GlyphPath = ""
        tlbUltimo.Id = 8
        tlbUltimo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.V Or System.Windows.Forms.Keys.Control)
        tlbUltimo.Name = "tlbUltimo"
        tlbUltimo.Visible = True
        ' 
        ' tlbRecordCancella
        ' 
        tlbRecordCancella.Caption = "Cancella riga"
        tlbRecordCancella.GlyphPath = ""
        tlbRecordCancella.Id = 9
        tlbRecordCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4 Or System.Windows.Forms.Keys.Shift)
        tlbRecordCancella.Name = "tlbRecordCancella"
        tlbRecordCancella.Visible = True
        ' 
        ' tlbRecordRipristina
        ' 
        tlbRecordRipristina.Caption = "Ripristina riga"
        tlbRecordRipristina.GlyphPath = ""
        tlbRecordRipristina.Id = 10
        tlbRecordRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8 Or System.Windows.Forms.Keys.Shift)
        tlbRecordRipristina.Name = "tlbRecordRipristina"
        tlbRecordRipristina.Visible = True
        ' 
        ' tlbStampa
        ' 
        tlbStampa.Caption = "Stampa"
        tlbStampa.GlyphPath = ""
        tlbStampa.Id = 11
        tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        tlbStampa.Name = "tlbStampa"
        tlbStampa.Visible = True
        ' 
        ' tlbStampavideo
        ' 
        tlbStampavideo.Caption = "StampaVideo"
        tlbStampavideo.GlyphPath = ""
        tlbStampavideo.Id = 12
        tlbStampavideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        tlbStampavideo.Name = "tlbStampavideo"
        tlbStampavideo.Visible = True
        ' 
        ' tlbStampa2
        ' 
        tlbStampa2.Caption = "Stampa elenco articoli"
        tlbStampa2.GlyphPath = ""
        tlbStampa2.Id = 9
        tlbStampa2.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6 Or System.Windows.Forms.Keys.Control)
        tlbStampa2.Name = "tlbStampa2"
        tlbStampa2.Visible = True
        ' 
        ' tlbStrumenti
        ' 
        tlbStrumenti.Caption = "Strumenti"
        tlbStrumenti.Id = 6
        tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(tlbRicalcoloRese)})
        tlbStrumenti.Name = "tlbStrumenti"
        tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        tlbStrumenti.Visible = True
        ' 
        ' tlbRicalcoloRese
        ' 
        tlbRicalcoloRese.Caption = "Ricalcolo rese"
        tlbRicalcoloRese.Id = 9
        tlbRicalcoloRese.Name = "tlbRicalcoloRese"
        tlbRicalcoloRese.Visible = True
        ' 
        ' tlbStampavideo2
        ' 
        tlbStampavideo2.Caption = "StampaVideo elenco articoli"
        tlbStampavideo2.GlyphPath = ""
        tlbStampavideo2.Id = 10
        tlbStampavideo2.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12 Or System.Windows.Forms.Keys.Control)
        tlbStampavideo2.Name = "tlbStampavideo2"
        tlbStampavideo2.Visible = True
        ' 
        ' tlbGuida
        ' 
        tlbGuida.Caption = "Guida"
        tlbGuida.GlyphPath = ""
        tlbGuida.Id = 13
        tlbGuida.Name = "tlbGuida"
        tlbGuida.Visible = True
        ' 
        ' tlbEsci
        ' 
        tlbEsci.Caption = "Esci"
        tlbEsci.GlyphPath = ""
        tlbEsci.Id = 14
        tlbEsci.Name = "tlbEsci"
        tlbEsci.Visible = True
        ' 
        ' barDockControlTop
        ' 
        barDockControlTop.CausesValidation = False
        barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        barDockControlTop.Location = New System.Drawing.Point(0, 0)
        barDockControlTop.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        barDockControlTop.Size = New System.Drawing.Size(1039, 29)
        ' 
        ' barDockControlBottom
        ' 
        barDockControlBottom.CausesValidation = False
        barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        barDockControlBottom.Location = New System.Drawing.Point(0, 549)
        barDockControlBottom.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        barDockControlBottom.Size = New System.Drawing.Size(1039, 0)
        ' 
        ' barDockControlLeft
        ' 
        barDockControlLeft.CausesValidation = False
        barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        barDockControlLeft.Location = New System.Drawing.Point(0, 29)
        barDockControlLeft.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        barDockControlLeft.Size = New System.Drawing.Size(0, 520)
        ' 
        ' barDockControlRight
        ' 
        barDockControlRight.CausesValidation = False
        barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        barDockControlRight.Location = New System.Drawing.Point(1039, 29)
        barDockControlRight.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        barDockControlRight.Size = New System.Drawing.Size(0, 520)
        ' 
        ' FRM15ANCO
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        ClientSize = New System.Drawing.Size(1039, 549)
        Controls.Add(pn15Gradi)
        Controls.Add(barDockControlLeft)
        Controls.Add(barDockControlRight)
        Controls.Add(barDockControlBottom)
        Controls.Add(barDockControlTop)
        Cursor = System.Windows.Forms.Cursors.Default
        Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        MaximizeBox = False
        Name = "FRM15ANCO"
        Text = "ANAGRAFICA CONFERENTI"
        CType(dttSmartArt, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(pn15Gradi, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pn15Gradi.ResumeLayout(False)
        CType(pnBottom, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnBottom.ResumeLayout(False)
        CType(tsSoci, Global.System.ComponentModel.ISupportInitialize).EndInit()
        tsSoci.ResumeLayout(False)
        NtsTabPage8.ResumeLayout(False)
        CType(NtsPanel4, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsPanel4.ResumeLayout(False)
        CType(grVigneti, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(grvVigneti, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsTabPage1.ResumeLayout(False)
        CType(NtsPanel1, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsPanel1.ResumeLayout(False)
        CType(fmPrecedenti, Global.System.ComponentModel.ISupportInitialize).EndInit()
        fmPrecedenti.ResumeLayout(False)
        CType(edAn_parivatitolare2.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_parivatitolare1.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_codfistitolare2.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(ckAn_pivaver.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_codfistitolare1.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(cbAn_codselez.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_cciaa.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsTabPage2.ResumeLayout(False)
        CType(pnPag2DX, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnPag2DX.ResumeLayout(False)
        CType(edAn_rappresentante.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(pnPag2SX, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnPag2SX.ResumeLayout(False)
        CType(edAn_datnasc.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_provnasc.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_cittanasc.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(cbAn_sesso.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsTabPage3.ResumeLayout(False)
        CType(pnPag3SX, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnPag3SX.ResumeLayout(False)
        CType(edAn_scadreimpianto.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_prsez.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_supreimpianto.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_suppar.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_suptot.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsTabPage4.ResumeLayout(False)
        CType(pnPag4DX, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnPag4DX.ResumeLayout(False)
        CType(cbAn_penali.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(cbAn_premi.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(cbAn_conftot.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(cbAn_assegno.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(pnPag4SX, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnPag4SX.ResumeLayout(False)
        CType(cbAn_fattauto.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_codiva.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_capsoc.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_quotaanno.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsTabPage5.ResumeLayout(False)
        CType(pnPag5DX, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(pnPag5SX, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnPag5SX.ResumeLayout(False)
        CType(cbAn_tipcon.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(cbAn_tipsup.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_perc1.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_datammissione.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_Perc2.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_maxsottoscr.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_sottoscr.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsTabPage6.ResumeLayout(False)
        CType(NtsPanel3, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsPanel3.ResumeLayout(False)
        CType(edAn_datvar.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsTabPage7.ResumeLayout(False)
        CType(NtsPanel2, Global.System.ComponentModel.ISupportInitialize).EndInit()
        NtsPanel2.ResumeLayout(False)
        CType(edAn_note1.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_note2.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_note5.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_note3.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_note4.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(pnTop, Global.System.ComponentModel.ISupportInitialize).EndInit()
        pnTop.ResumeLayout(False)
        CType(grTerreni, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(grvTerreni, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(edAn_conto.Properties, Global.System.ComponentModel.ISupportInitialize).EndInit()
        CType(NtsBarManager1, Global.System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

End Class

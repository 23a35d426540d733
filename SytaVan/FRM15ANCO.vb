Partial Public Class FRM15ANCO
    Inherits FRM__CHIL

    Private Sub InitializeComponentPart3()
		Me.NtsTabPage2.Controls.Add(Me.pnPag2DX)
		Me.NtsTabPage2.Controls.Add(Me.pnPag2SX)
		Me.NtsTabPage2.Enable = True
		Me.NtsTabPage2.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.NtsTabPage2.Name = "NtsTabPage2"
		Me.NtsTabPage2.Size = New System.Drawing.Size(1033, 305)
		Me.NtsTabPage2.Text = "&2 - Personale"
		'
		'pnPag2DX
		'
		Me.pnPag2DX.AllowDrop = True
		Me.pnPag2DX.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnPag2DX.Appearance.Options.UseBackColor = True
		Me.pnPag2DX.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnPag2DX.Controls.Add(Me.edXx_rappresentante)
		Me.pnPag2DX.Controls.Add(Me.lbAn_rappresentante)
		Me.pnPag2DX.Controls.Add(Me.edAn_rappresentante)
		Me.pnPag2DX.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnPag2DX.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnPag2DX.FreeLayout = False
		Me.pnPag2DX.Location = New System.Drawing.Point(496, 0)
		Me.pnPag2DX.Manager = Nothing
		Me.pnPag2DX.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
		Me.pnPag2DX.Name = "pnPag2DX"
		Me.pnPag2DX.NTSAutoScroll = False
		Me.pnPag2DX.Size = New System.Drawing.Size(537, 305)
		Me.pnPag2DX.TabIndex = 1
		'
		'edXx_rappresentante
		'
		Me.edXx_rappresentante.BackColor = System.Drawing.Color.Transparent
		Me.edXx_rappresentante.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.edXx_rappresentante.Cursor = System.Windows.Forms.Cursors.Default
		Me.edXx_rappresentante.Location = New System.Drawing.Point(25, 55)
		Me.edXx_rappresentante.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.edXx_rappresentante.Name = "edXx_rappresentante"
		Me.edXx_rappresentante.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.edXx_rappresentante.Size = New System.Drawing.Size(473, 155)
		Me.edXx_rappresentante.TabIndex = 635
		Me.edXx_rappresentante.Tooltip = ""
		Me.edXx_rappresentante.UseMnemonic = False
		'
		'lbAn_rappresentante
		'
		Me.lbAn_rappresentante.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_rappresentante.Location = New System.Drawing.Point(22, 30)
		Me.lbAn_rappresentante.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_rappresentante.Name = "lbAn_rappresentante"
		Me.lbAn_rappresentante.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_rappresentante.Size = New System.Drawing.Size(85, 13)
		Me.lbAn_rappresentante.TabIndex = 2
		Me.lbAn_rappresentante.Text = "Rappresentante"
		Me.lbAn_rappresentante.Tooltip = ""
		Me.lbAn_rappresentante.UseMnemonic = False
		'
		'edAn_rappresentante
		'
		Me.edAn_rappresentante.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_rappresentante.EditValue = "0"
		Me.edAn_rappresentante.Location = New System.Drawing.Point(131, 27)
		Me.edAn_rappresentante.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
		Me.edAn_rappresentante.Name = "edAn_rappresentante"
		Me.edAn_rappresentante.Properties.Appearance.BackColor = System.Drawing.Color.White
		Me.edAn_rappresentante.Properties.Appearance.Options.UseBackColor = True
		Me.edAn_rappresentante.Properties.Appearance.Options.UseTextOptions = True
		Me.edAn_rappresentante.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.edAn_rappresentante.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_rappresentante.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_rappresentante.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_rappresentante.Properties.MaxLength = 65536
		Me.edAn_rappresentante.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_rappresentante.Size = New System.Drawing.Size(128, 20)
		Me.edAn_rappresentante.TabIndex = 3
		'
		'pnPag2SX
		'
		Me.pnPag2SX.AllowDrop = True
		Me.pnPag2SX.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnPag2SX.Appearance.Options.UseBackColor = True
		Me.pnPag2SX.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnPag2SX.Controls.Add(Me.lbAn_datnasc)
		Me.pnPag2SX.Controls.Add(Me.edAn_datnasc)
		Me.pnPag2SX.Controls.Add(Me.lbAn_provnasc)
		Me.pnPag2SX.Controls.Add(Me.lbAn_cittanasc)
		Me.pnPag2SX.Controls.Add(Me.edAn_provnasc)
		Me.pnPag2SX.Controls.Add(Me.edAn_cittanasc)
		Me.pnPag2SX.Controls.Add(Me.lbAn_sesso)
		Me.pnPag2SX.Controls.Add(Me.cbAn_sesso)
		Me.pnPag2SX.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnPag2SX.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnPag2SX.FreeLayout = False
		Me.pnPag2SX.Location = New System.Drawing.Point(0, 0)
		Me.pnPag2SX.Manager = Nothing
		Me.pnPag2SX.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
		Me.pnPag2SX.Name = "pnPag2SX"
		Me.pnPag2SX.NTSAutoScroll = False
		Me.pnPag2SX.Size = New System.Drawing.Size(522, 305)
		Me.pnPag2SX.TabIndex = 0
		'
		'lbAn_datnasc
		'
		Me.lbAn_datnasc.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_datnasc.Location = New System.Drawing.Point(30, 59)
		Me.lbAn_datnasc.Margin = New System.Windows.Forms.Padding(65, 0, 65, 0)
		Me.lbAn_datnasc.Name = "lbAn_datnasc"
		Me.lbAn_datnasc.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_datnasc.Size = New System.Drawing.Size(78, 13)
		Me.lbAn_datnasc.TabIndex = 599
		Me.lbAn_datnasc.Text = "Data di nascita"
		Me.lbAn_datnasc.Tooltip = ""
		Me.lbAn_datnasc.UseMnemonic = False
		'
		'edAn_datnasc
		'
		Me.edAn_datnasc.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_datnasc.EditValue = "01/01/1900"
		Me.edAn_datnasc.Location = New System.Drawing.Point(159, 56)
		Me.edAn_datnasc.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.edAn_datnasc.Name = "edAn_datnasc"
		Me.edAn_datnasc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_datnasc.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_datnasc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_datnasc.Properties.MaxLength = 65536
		Me.edAn_datnasc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_datnasc.Size = New System.Drawing.Size(227, 20)
		Me.edAn_datnasc.TabIndex = 601
		'
		'lbAn_provnasc
		'
		Me.lbAn_provnasc.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_provnasc.Location = New System.Drawing.Point(30, 117)
		Me.lbAn_provnasc.Margin = New System.Windows.Forms.Padding(65, 0, 65, 0)
		Me.lbAn_provnasc.Name = "lbAn_provnasc"
		Me.lbAn_provnasc.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_provnasc.Size = New System.Drawing.Size(87, 13)
		Me.lbAn_provnasc.TabIndex = 597
		Me.lbAn_provnasc.Text = "Provincia nascita"
		Me.lbAn_provnasc.Tooltip = ""
		Me.lbAn_provnasc.UseMnemonic = False
		'
		'lbAn_cittanasc
		'
		Me.lbAn_cittanasc.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_cittanasc.Location = New System.Drawing.Point(30, 88)
		Me.lbAn_cittanasc.Margin = New System.Windows.Forms.Padding(65, 0, 65, 0)
		Me.lbAn_cittanasc.Name = "lbAn_cittanasc"
		Me.lbAn_cittanasc.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_cittanasc.Size = New System.Drawing.Size(78, 13)
		Me.lbAn_cittanasc.TabIndex = 600
		Me.lbAn_cittanasc.Text = "Città di nascita"
		Me.lbAn_cittanasc.Tooltip = ""
		Me.lbAn_cittanasc.UseMnemonic = False
		'
		'edAn_provnasc
		'
		Me.edAn_provnasc.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_provnasc.EditValue = ""
		Me.edAn_provnasc.Location = New System.Drawing.Point(159, 114)
		Me.edAn_provnasc.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.edAn_provnasc.Name = "edAn_provnasc"
		Me.edAn_provnasc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_provnasc.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_provnasc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_provnasc.Properties.MaxLength = 65536
		Me.edAn_provnasc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_provnasc.Size = New System.Drawing.Size(227, 20)
		Me.edAn_provnasc.TabIndex = 598
		'
		'edAn_cittanasc
		'
		Me.edAn_cittanasc.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_cittanasc.EditValue = ""
		Me.edAn_cittanasc.Location = New System.Drawing.Point(159, 85)
		Me.edAn_cittanasc.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.edAn_cittanasc.Name = "edAn_cittanasc"
		Me.edAn_cittanasc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_cittanasc.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_cittanasc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_cittanasc.Properties.MaxLength = 65536
		Me.edAn_cittanasc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_cittanasc.Size = New System.Drawing.Size(227, 20)
		Me.edAn_cittanasc.TabIndex = 602
		'
		'lbAn_sesso
		'
		Me.lbAn_sesso.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_sesso.Location = New System.Drawing.Point(30, 30)
		Me.lbAn_sesso.Margin = New System.Windows.Forms.Padding(65, 0, 65, 0)
		Me.lbAn_sesso.Name = "lbAn_sesso"
		Me.lbAn_sesso.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_sesso.Size = New System.Drawing.Size(35, 13)
		Me.lbAn_sesso.TabIndex = 596
		Me.lbAn_sesso.Text = "Sesso"
		Me.lbAn_sesso.Tooltip = ""
		Me.lbAn_sesso.UseMnemonic = False
		'
		'cbAn_sesso
		'
		Me.cbAn_sesso.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbAn_sesso.DataSource = Nothing
		Me.cbAn_sesso.DisplayMember = ""
		Me.cbAn_sesso.Location = New System.Drawing.Point(159, 27)
		Me.cbAn_sesso.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.cbAn_sesso.Name = "cbAn_sesso"
		Me.cbAn_sesso.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cbAn_sesso.Properties.DropDownRows = 30
		Me.cbAn_sesso.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		Me.cbAn_sesso.SelectedValue = ""
		Me.cbAn_sesso.Size = New System.Drawing.Size(227, 20)
		Me.cbAn_sesso.TabIndex = 595
		Me.cbAn_sesso.ValueMember = ""
		'
		'NtsTabPage3
		'
		Me.NtsTabPage3.AllowDrop = True
		Me.NtsTabPage3.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
		Me.NtsTabPage3.Appearance.Header.Options.UseFont = True
		Me.NtsTabPage3.Controls.Add(Me.pnPag3SX)
		Me.NtsTabPage3.Enable = True
		Me.NtsTabPage3.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.NtsTabPage3.Name = "NtsTabPage3"
		Me.NtsTabPage3.Size = New System.Drawing.Size(1033, 305)
		Me.NtsTabPage3.Text = "&3 - Riep. vigneti"
		'
		'pnPag3SX
		'
		Me.pnPag3SX.AllowDrop = True
		Me.pnPag3SX.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnPag3SX.Appearance.Options.UseBackColor = True
		Me.pnPag3SX.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnPag3SX.Controls.Add(Me.edAn_scadreimpianto)
		Me.pnPag3SX.Controls.Add(Me.edAn_prsez)
		Me.pnPag3SX.Controls.Add(Me.edAn_supreimpianto)
		Me.pnPag3SX.Controls.Add(Me.edAn_suppar)
		Me.pnPag3SX.Controls.Add(Me.edAn_suptot)
		Me.pnPag3SX.Controls.Add(Me.lnAn_scadreimpianto)
		Me.pnPag3SX.Controls.Add(Me.lbAn_supreimpianto)
		Me.pnPag3SX.Controls.Add(Me.lbAn_prsez)
		Me.pnPag3SX.Controls.Add(Me.lbAn_suppar)
		Me.pnPag3SX.Controls.Add(Me.lbAn_suptot)
		Me.pnPag3SX.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnPag3SX.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnPag3SX.FreeLayout = False
		Me.pnPag3SX.Location = New System.Drawing.Point(0, 0)
		Me.pnPag3SX.Manager = Nothing
		Me.pnPag3SX.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
		Me.pnPag3SX.Name = "pnPag3SX"
		Me.pnPag3SX.NTSAutoScroll = False
		Me.pnPag3SX.Size = New System.Drawing.Size(5983, 305)
		Me.pnPag3SX.TabIndex = 0
		'
		'edAn_scadreimpianto
		'
		Me.edAn_scadreimpianto.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_scadreimpianto.EditValue = "01/01/1900"
		Me.edAn_scadreimpianto.Location = New System.Drawing.Point(265, 149)
		Me.edAn_scadreimpianto.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.edAn_scadreimpianto.Name = "edAn_scadreimpianto"
		Me.edAn_scadreimpianto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_scadreimpianto.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_scadreimpianto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_scadreimpianto.Properties.MaxLength = 65536
		Me.edAn_scadreimpianto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_scadreimpianto.Size = New System.Drawing.Size(212, 20)
		Me.edAn_scadreimpianto.TabIndex = 645
		'
		'edAn_prsez
		'
		Me.edAn_prsez.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_prsez.EditValue = ""
		Me.edAn_prsez.Location = New System.Drawing.Point(265, 88)
		Me.edAn_prsez.Margin = New System.Windows.Forms.Padding(87, 39, 87, 39)
		Me.edAn_prsez.Name = "edAn_prsez"
		Me.edAn_prsez.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_prsez.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_prsez.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_prsez.Properties.MaxLength = 65536
		Me.edAn_prsez.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_prsez.Size = New System.Drawing.Size(212, 20)
		Me.edAn_prsez.TabIndex = 644
		'
		'edAn_supreimpianto
		'
		Me.edAn_supreimpianto.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_supreimpianto.EditValue = "0"
		Me.edAn_supreimpianto.Location = New System.Drawing.Point(265, 118)
		Me.edAn_supreimpianto.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
		Me.edAn_supreimpianto.Name = "edAn_supreimpianto"
		Me.edAn_supreimpianto.Properties.Appearance.BackColor = System.Drawing.Color.White
		Me.edAn_supreimpianto.Properties.Appearance.Options.UseBackColor = True
		Me.edAn_supreimpianto.Properties.Appearance.Options.UseTextOptions = True
		Me.edAn_supreimpianto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.edAn_supreimpianto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_supreimpianto.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_supreimpianto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_supreimpianto.Properties.MaxLength = 65536
		Me.edAn_supreimpianto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_supreimpianto.Size = New System.Drawing.Size(212, 20)
		Me.edAn_supreimpianto.TabIndex = 16
		'
		'edAn_suppar
		'
		Me.edAn_suppar.Cursor = System.Windows.Forms.Cursors.Hand
		Me.edAn_suppar.EditValue = "0"
		Me.edAn_suppar.Location = New System.Drawing.Point(265, 59)
		Me.edAn_suppar.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
		Me.edAn_suppar.Name = "edAn_suppar"
		Me.edAn_suppar.Properties.Appearance.BackColor = System.Drawing.Color.White
		Me.edAn_suppar.Properties.Appearance.Options.UseBackColor = True
		Me.edAn_suppar.Properties.Appearance.Options.UseTextOptions = True
		Me.edAn_suppar.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.edAn_suppar.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_suppar.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_suppar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_suppar.Properties.MaxLength = 65536
		Me.edAn_suppar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_suppar.Size = New System.Drawing.Size(212, 20)
		Me.edAn_suppar.TabIndex = 15
		'
		'edAn_suptot
		'
		Me.edAn_suptot.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_suptot.EditValue = "0"
		Me.edAn_suptot.Location = New System.Drawing.Point(265, 31)
		Me.edAn_suptot.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
		Me.edAn_suptot.Name = "edAn_suptot"
		Me.edAn_suptot.Properties.Appearance.BackColor = System.Drawing.Color.White
		Me.edAn_suptot.Properties.Appearance.Options.UseBackColor = True
		Me.edAn_suptot.Properties.Appearance.Options.UseTextOptions = True
		Me.edAn_suptot.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.edAn_suptot.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_suptot.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_suptot.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_suptot.Properties.MaxLength = 65536
		Me.edAn_suptot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_suptot.Size = New System.Drawing.Size(212, 20)
		Me.edAn_suptot.TabIndex = 14
		'
		'lnAn_scadreimpianto
		'
		Me.lnAn_scadreimpianto.BackColor = System.Drawing.Color.Transparent
		Me.lnAn_scadreimpianto.Location = New System.Drawing.Point(30, 152)
		Me.lnAn_scadreimpianto.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lnAn_scadreimpianto.Name = "lnAn_scadreimpianto"
		Me.lnAn_scadreimpianto.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lnAn_scadreimpianto.Size = New System.Drawing.Size(80, 13)
		Me.lnAn_scadreimpianto.TabIndex = 13
		Me.lnAn_scadreimpianto.Text = "Scadenza diritti"
		Me.lnAn_scadreimpianto.Tooltip = ""
		Me.lnAn_scadreimpianto.UseMnemonic = False
		'
		'lbAn_supreimpianto
		'
		Me.lbAn_supreimpianto.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_supreimpianto.Location = New System.Drawing.Point(30, 121)
		Me.lbAn_supreimpianto.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_supreimpianto.Name = "lbAn_supreimpianto"
		Me.lbAn_supreimpianto.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_supreimpianto.Size = New System.Drawing.Size(165, 13)
		Me.lbAn_supreimpianto.TabIndex = 12
		Me.lbAn_supreimpianto.Text = "Diritti di reimpianto a disposizione"
		Me.lbAn_supreimpianto.Tooltip = ""
		Me.lbAn_supreimpianto.UseMnemonic = False
		'
		'lbAn_prsez
		'
		Me.lbAn_prsez.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_prsez.Location = New System.Drawing.Point(30, 91)
		Me.lbAn_prsez.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_prsez.Name = "lbAn_prsez"
		Me.lbAn_prsez.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_prsez.Size = New System.Drawing.Size(102, 13)
		Me.lbAn_prsez.TabIndex = 11
		Me.lbAn_prsez.Text = "Progressivo sezione"
		Me.lbAn_prsez.Tooltip = ""
		Me.lbAn_prsez.UseMnemonic = False
		'
		'lbAn_suppar
		'
		Me.lbAn_suppar.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_suppar.Location = New System.Drawing.Point(30, 62)
		Me.lbAn_suppar.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_suppar.Name = "lbAn_suppar"
		Me.lbAn_suppar.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_suppar.Size = New System.Drawing.Size(147, 13)
		Me.lbAn_suppar.TabIndex = 10
		Me.lbAn_suppar.Text = "Superficie destinata a coltura"
		Me.lbAn_suppar.Tooltip = ""
		Me.lbAn_suppar.UseMnemonic = False
		'
		'lbAn_suptot
		'
		Me.lbAn_suptot.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_suptot.Location = New System.Drawing.Point(30, 34)
		Me.lbAn_suptot.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_suptot.Name = "lbAn_suptot"
		Me.lbAn_suptot.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_suptot.Size = New System.Drawing.Size(85, 13)
		Me.lbAn_suptot.TabIndex = 9
		Me.lbAn_suptot.Text = "Superficie totale"
		Me.lbAn_suptot.Tooltip = ""
		Me.lbAn_suptot.UseMnemonic = False
		'
		'NtsTabPage4
		'
		Me.NtsTabPage4.AllowDrop = True
		Me.NtsTabPage4.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
		Me.NtsTabPage4.Appearance.Header.Options.UseFont = True
		Me.NtsTabPage4.Controls.Add(Me.pnPag4DX)
		Me.NtsTabPage4.Controls.Add(Me.pnPag4SX)
		Me.NtsTabPage4.Enable = True
		Me.NtsTabPage4.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.NtsTabPage4.Name = "NtsTabPage4"
		Me.NtsTabPage4.Size = New System.Drawing.Size(1033, 305)
		Me.NtsTabPage4.Text = "&4 - Conferimenti"
		'
		'pnPag4DX
		'
		Me.pnPag4DX.AllowDrop = True
		Me.pnPag4DX.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnPag4DX.Appearance.Options.UseBackColor = True
		Me.pnPag4DX.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnPag4DX.Controls.Add(Me.cbAn_penali)
		Me.pnPag4DX.Controls.Add(Me.cbAn_premi)
		Me.pnPag4DX.Controls.Add(Me.cbAn_conftot)
		Me.pnPag4DX.Controls.Add(Me.cbAn_assegno)
		Me.pnPag4DX.Controls.Add(Me.lbAn_penali)
		Me.pnPag4DX.Controls.Add(Me.lbAn_premi)
		Me.pnPag4DX.Controls.Add(Me.lbAn_conftot)
		Me.pnPag4DX.Controls.Add(Me.lbAn_assegno)
		Me.pnPag4DX.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnPag4DX.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnPag4DX.FreeLayout = False
		Me.pnPag4DX.Location = New System.Drawing.Point(467, 0)
		Me.pnPag4DX.Manager = Nothing
		Me.pnPag4DX.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
		Me.pnPag4DX.Name = "pnPag4DX"
		Me.pnPag4DX.NTSAutoScroll = False
		Me.pnPag4DX.Size = New System.Drawing.Size(566, 305)
		Me.pnPag4DX.TabIndex = 1
		'
		'cbAn_penali
		'
		Me.cbAn_penali.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cbAn_penali.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbAn_penali.DataSource = Nothing
		Me.cbAn_penali.DisplayMember = ""
		Me.cbAn_penali.Location = New System.Drawing.Point(181, 105)
		Me.cbAn_penali.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.cbAn_penali.Name = "cbAn_penali"
		Me.cbAn_penali.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cbAn_penali.Properties.DropDownRows = 30
		Me.cbAn_penali.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		Me.cbAn_penali.SelectedValue = ""
		Me.cbAn_penali.Size = New System.Drawing.Size(198, 20)
		Me.cbAn_penali.TabIndex = 649
		Me.cbAn_penali.ValueMember = ""
		'
		'cbAn_premi
		'
		Me.cbAn_premi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cbAn_premi.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbAn_premi.DataSource = Nothing
		Me.cbAn_premi.DisplayMember = ""
		Me.cbAn_premi.Location = New System.Drawing.Point(181, 77)
		Me.cbAn_premi.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.cbAn_premi.Name = "cbAn_premi"
		Me.cbAn_premi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cbAn_premi.Properties.DropDownRows = 30
		Me.cbAn_premi.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		Me.cbAn_premi.SelectedValue = ""
		Me.cbAn_premi.Size = New System.Drawing.Size(198, 20)
		Me.cbAn_premi.TabIndex = 648
		Me.cbAn_premi.ValueMember = ""
		'
		'cbAn_conftot
		'
		Me.cbAn_conftot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cbAn_conftot.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbAn_conftot.DataSource = Nothing
		Me.cbAn_conftot.DisplayMember = ""
		Me.cbAn_conftot.Location = New System.Drawing.Point(181, 50)
		Me.cbAn_conftot.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.cbAn_conftot.Name = "cbAn_conftot"
		Me.cbAn_conftot.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cbAn_conftot.Properties.DropDownRows = 30
		Me.cbAn_conftot.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		Me.cbAn_conftot.SelectedValue = ""
		Me.cbAn_conftot.Size = New System.Drawing.Size(198, 20)
		Me.cbAn_conftot.TabIndex = 647
		Me.cbAn_conftot.ValueMember = ""
		'
		'cbAn_assegno
		'
		Me.cbAn_assegno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cbAn_assegno.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbAn_assegno.DataSource = Nothing
		Me.cbAn_assegno.DisplayMember = ""
		Me.cbAn_assegno.Location = New System.Drawing.Point(181, 25)
		Me.cbAn_assegno.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.cbAn_assegno.Name = "cbAn_assegno"
		Me.cbAn_assegno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cbAn_assegno.Properties.DropDownRows = 30
		Me.cbAn_assegno.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		Me.cbAn_assegno.SelectedValue = ""
		Me.cbAn_assegno.Size = New System.Drawing.Size(198, 20)
		Me.cbAn_assegno.TabIndex = 646
		Me.cbAn_assegno.ValueMember = ""
		'
		'lbAn_penali
		'
		Me.lbAn_penali.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbAn_penali.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_penali.Location = New System.Drawing.Point(20, 108)
		Me.lbAn_penali.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_penali.Name = "lbAn_penali"
		Me.lbAn_penali.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_penali.Size = New System.Drawing.Size(72, 13)
		Me.lbAn_penali.TabIndex = 17
		Me.lbAn_penali.Text = "Calcola penali"
		Me.lbAn_penali.Tooltip = ""
		Me.lbAn_penali.UseMnemonic = False
		'
		'lbAn_premi
		'
		Me.lbAn_premi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbAn_premi.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_premi.Location = New System.Drawing.Point(20, 80)
		Me.lbAn_premi.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_premi.Name = "lbAn_premi"
		Me.lbAn_premi.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_premi.Size = New System.Drawing.Size(70, 13)
		Me.lbAn_premi.TabIndex = 16
		Me.lbAn_premi.Text = "Calcola premi"
		Me.lbAn_premi.Tooltip = ""
		Me.lbAn_premi.UseMnemonic = False
		'
		'lbAn_conftot
		'
		Me.lbAn_conftot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbAn_conftot.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_conftot.Location = New System.Drawing.Point(20, 53)
		Me.lbAn_conftot.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_conftot.Name = "lbAn_conftot"
		Me.lbAn_conftot.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_conftot.Size = New System.Drawing.Size(103, 13)
		Me.lbAn_conftot.TabIndex = 15
		Me.lbAn_conftot.Text = "Conferimento totale"
		Me.lbAn_conftot.Tooltip = ""
		Me.lbAn_conftot.UseMnemonic = False
		'
		'lbAn_assegno
		'
		Me.lbAn_assegno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbAn_assegno.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_assegno.Location = New System.Drawing.Point(20, 28)
		Me.lbAn_assegno.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_assegno.Name = "lbAn_assegno"
		Me.lbAn_assegno.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_assegno.Size = New System.Drawing.Size(86, 13)
		Me.lbAn_assegno.TabIndex = 14
		Me.lbAn_assegno.Text = "Stampa assegno"
		Me.lbAn_assegno.Tooltip = ""
		Me.lbAn_assegno.UseMnemonic = False
		'
		'pnPag4SX
		'
		Me.pnPag4SX.AllowDrop = True
		Me.pnPag4SX.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnPag4SX.Appearance.Options.UseBackColor = True
		Me.pnPag4SX.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnPag4SX.Controls.Add(Me.cbAn_fattauto)
		Me.pnPag4SX.Controls.Add(Me.lbXx_codiva)
		Me.pnPag4SX.Controls.Add(Me.edAn_codiva)
		Me.pnPag4SX.Controls.Add(Me.edAn_capsoc)
		Me.pnPag4SX.Controls.Add(Me.edAn_quotaanno)
		Me.pnPag4SX.Controls.Add(Me.lbAn_capsoc)
		Me.pnPag4SX.Controls.Add(Me.lbAn_quotaanno)
		Me.pnPag4SX.Controls.Add(Me.lbAn_codiva)
		Me.pnPag4SX.Controls.Add(Me.lbAn_fattauto)
		Me.pnPag4SX.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnPag4SX.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnPag4SX.FreeLayout = False
		Me.pnPag4SX.Location = New System.Drawing.Point(0, 0)
		Me.pnPag4SX.Manager = Nothing
		Me.pnPag4SX.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
		Me.pnPag4SX.Name = "pnPag4SX"
		Me.pnPag4SX.NTSAutoScroll = False
		Me.pnPag4SX.Size = New System.Drawing.Size(463, 305)
		Me.pnPag4SX.TabIndex = 0
		'
		'cbAn_fattauto
		'
		Me.cbAn_fattauto.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbAn_fattauto.DataSource = Nothing
		Me.cbAn_fattauto.DisplayMember = ""
		Me.cbAn_fattauto.Location = New System.Drawing.Point(204, 109)
		Me.cbAn_fattauto.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
		Me.cbAn_fattauto.Name = "cbAn_fattauto"
		Me.cbAn_fattauto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cbAn_fattauto.Properties.DropDownRows = 30
		Me.cbAn_fattauto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		Me.cbAn_fattauto.SelectedValue = ""
		Me.cbAn_fattauto.Size = New System.Drawing.Size(243, 20)
		Me.cbAn_fattauto.TabIndex = 645
		Me.cbAn_fattauto.ValueMember = ""
		'
		'lbXx_codiva
		'
		Me.lbXx_codiva.BackColor = System.Drawing.Color.Transparent
		Me.lbXx_codiva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbXx_codiva.Location = New System.Drawing.Point(284, 83)
		Me.lbXx_codiva.Margin = New System.Windows.Forms.Padding(49, 0, 49, 0)
		Me.lbXx_codiva.Name = "lbXx_codiva"
		Me.lbXx_codiva.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbXx_codiva.Size = New System.Drawing.Size(163, 22)
		Me.lbXx_codiva.TabIndex = 629
		Me.lbXx_codiva.Text = "lbXx_codiva"
		Me.lbXx_codiva.Tooltip = ""
		Me.lbXx_codiva.UseMnemonic = False
		'
		'edAn_codiva
		'
		Me.edAn_codiva.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_codiva.EditValue = "0"
		Me.edAn_codiva.Location = New System.Drawing.Point(204, 81)
		Me.edAn_codiva.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
		Me.edAn_codiva.Name = "edAn_codiva"
		Me.edAn_codiva.Properties.Appearance.Options.UseTextOptions = True
		Me.edAn_codiva.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.edAn_codiva.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_codiva.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_codiva.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_codiva.Properties.MaxLength = 65536
		Me.edAn_codiva.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_codiva.Size = New System.Drawing.Size(69, 20)
		Me.edAn_codiva.TabIndex = 630
		'
		'edAn_capsoc
		'
		Me.edAn_capsoc.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_capsoc.EditValue = "0"
		Me.edAn_capsoc.Location = New System.Drawing.Point(204, 25)
		Me.edAn_capsoc.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
		Me.edAn_capsoc.Name = "edAn_capsoc"
		Me.edAn_capsoc.Properties.Appearance.BackColor = System.Drawing.Color.White
		Me.edAn_capsoc.Properties.Appearance.Options.UseBackColor = True
		Me.edAn_capsoc.Properties.Appearance.Options.UseTextOptions = True
		Me.edAn_capsoc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.edAn_capsoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_capsoc.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_capsoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_capsoc.Properties.MaxLength = 65536
		Me.edAn_capsoc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_capsoc.Size = New System.Drawing.Size(243, 20)
		Me.edAn_capsoc.TabIndex = 16
		'
		'edAn_quotaanno
		'
		Me.edAn_quotaanno.Cursor = System.Windows.Forms.Cursors.Default
		Me.edAn_quotaanno.EditValue = "0"
		Me.edAn_quotaanno.Location = New System.Drawing.Point(204, 53)
		Me.edAn_quotaanno.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
		Me.edAn_quotaanno.Name = "edAn_quotaanno"
		Me.edAn_quotaanno.Properties.Appearance.BackColor = System.Drawing.Color.White
		Me.edAn_quotaanno.Properties.Appearance.Options.UseBackColor = True
		Me.edAn_quotaanno.Properties.Appearance.Options.UseTextOptions = True
		Me.edAn_quotaanno.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.edAn_quotaanno.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
		Me.edAn_quotaanno.Properties.AppearanceDisabled.Options.UseForeColor = True
		Me.edAn_quotaanno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.edAn_quotaanno.Properties.MaxLength = 65536
		Me.edAn_quotaanno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edAn_quotaanno.Size = New System.Drawing.Size(243, 20)
		Me.edAn_quotaanno.TabIndex = 15
		'
		'lbAn_capsoc
		'
		Me.lbAn_capsoc.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_capsoc.Location = New System.Drawing.Point(27, 28)
		Me.lbAn_capsoc.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_capsoc.Name = "lbAn_capsoc"
		Me.lbAn_capsoc.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_capsoc.Size = New System.Drawing.Size(124, 13)
		Me.lbAn_capsoc.TabIndex = 13
		Me.lbAn_capsoc.Text = "Capitale sociale (storico)"
		Me.lbAn_capsoc.Tooltip = ""
		Me.lbAn_capsoc.UseMnemonic = False
		'
		'lbAn_quotaanno
		'
		Me.lbAn_quotaanno.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_quotaanno.Location = New System.Drawing.Point(27, 56)
		Me.lbAn_quotaanno.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_quotaanno.Name = "lbAn_quotaanno"
		Me.lbAn_quotaanno.NTSBordeStyle = NTSLabel.NTSBorderStyle.None
		Me.lbAn_quotaanno.Size = New System.Drawing.Size(64, 13)
		Me.lbAn_quotaanno.TabIndex = 12
		Me.lbAn_quotaanno.Text = "Quota anno"
		Me.lbAn_quotaanno.Tooltip = ""
		Me.lbAn_quotaanno.UseMnemonic = False
		'
		'lbAn_codiva
		'
		Me.lbAn_codiva.BackColor = System.Drawing.Color.Transparent
		Me.lbAn_codiva.Location = New System.Drawing.Point(27, 84)
		Me.lbAn_codiva.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
		Me.lbAn_codiva.Name = "lbAn_codiva"
	End Sub
End Class

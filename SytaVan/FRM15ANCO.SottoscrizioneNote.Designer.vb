Imports System.Data.SqlClient
Imports BaseTypes
Imports SytaVan.CPBN__Library
Imports SytaVan.CPMagazzino
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Partial Public Class FRM15ANCO
    Inherits FRM__CHIL

    Private Sub InitializeComponentPart4()
        '
        'lbAn_codiva
        '
        Me.lbAn_codiva.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_codiva.Size = New System.Drawing.Size(59, 13)
        Me.lbAn_codiva.TabIndex = 11
        Me.lbAn_codiva.Text = "Codice IVA"
        Me.lbAn_codiva.Tooltip = ""
        Me.lbAn_codiva.UseMnemonic = False
        '
        'lbAn_fattauto
        '
        Me.lbAn_fattauto.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_fattauto.Location = New System.Drawing.Point(27, 112)
        Me.lbAn_fattauto.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_fattauto.Name = "lbAn_fattauto"
        Me.lbAn_fattauto.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_fattauto.Size = New System.Drawing.Size(83, 13)
        Me.lbAn_fattauto.TabIndex = 10
        Me.lbAn_fattauto.Text = "Tipo documento"
        Me.lbAn_fattauto.Tooltip = ""
        Me.lbAn_fattauto.UseMnemonic = False
        '
        'NtsTabPage5
        '
        Me.NtsTabPage5.AllowDrop = True
        Me.NtsTabPage5.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.NtsTabPage5.Appearance.Header.Options.UseFont = True
        Me.NtsTabPage5.Controls.Add(Me.pnPag5DX)
        Me.NtsTabPage5.Controls.Add(Me.pnPag5SX)
        Me.NtsTabPage5.Enable = True
        Me.NtsTabPage5.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.NtsTabPage5.Name = "NtsTabPage5"
        Me.NtsTabPage5.Size = New System.Drawing.Size(1033, 305)
        Me.NtsTabPage5.Text = "&5 - Sottoscrizione"
        '
        'pnPag5DX
        '
        Me.pnPag5DX.AllowDrop = True
        Me.pnPag5DX.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPag5DX.Appearance.Options.UseBackColor = True
        Me.pnPag5DX.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPag5DX.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnPag5DX.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnPag5DX.FreeLayout = False
        Me.pnPag5DX.Location = New System.Drawing.Point(494, 0)
        Me.pnPag5DX.Manager = Nothing
        Me.pnPag5DX.Margin = New System.Windows.Forms.Padding(37, 21, 37, 21)
        Me.pnPag5DX.Name = "pnPag5DX"
        Me.pnPag5DX.NTSAutoScroll = False
        Me.pnPag5DX.Size = New System.Drawing.Size(539, 305)
        Me.pnPag5DX.TabIndex = 1
        '
        'pnPag5SX
        '
        Me.pnPag5SX.AllowDrop = True
        Me.pnPag5SX.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPag5SX.Appearance.Options.UseBackColor = True
        Me.pnPag5SX.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPag5SX.Controls.Add(Me.cbAn_tipcon)
        Me.pnPag5SX.Controls.Add(Me.cbAn_tipsup)
        Me.pnPag5SX.Controls.Add(Me.edAn_perc1)
        Me.pnPag5SX.Controls.Add(Me.edAn_datammissione)
        Me.pnPag5SX.Controls.Add(Me.edAn_Perc2)
        Me.pnPag5SX.Controls.Add(Me.edAn_maxsottoscr)
        Me.pnPag5SX.Controls.Add(Me.edAn_sottoscr)
        Me.pnPag5SX.Controls.Add(Me.lbAn_perc2)
        Me.pnPag5SX.Controls.Add(Me.lbAn_perc1)
        Me.pnPag5SX.Controls.Add(Me.lbAn_tipsup)
        Me.pnPag5SX.Controls.Add(Me.lbAn_tipcon)
        Me.pnPag5SX.Controls.Add(Me.lbAn_datammissione)
        Me.pnPag5SX.Controls.Add(Me.lbAn_maxsottoscr)
        Me.pnPag5SX.Controls.Add(Me.lbAn_sottoscr)
        Me.pnPag5SX.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnPag5SX.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnPag5SX.FreeLayout = False
        Me.pnPag5SX.Location = New System.Drawing.Point(0, 0)
        Me.pnPag5SX.Manager = Nothing
        Me.pnPag5SX.Margin = New System.Windows.Forms.Padding(37, 21, 37, 21)
        Me.pnPag5SX.Name = "pnPag5SX"
        Me.pnPag5SX.NTSAutoScroll = False
        Me.pnPag5SX.Size = New System.Drawing.Size(494, 305)
        Me.pnPag5SX.TabIndex = 0
        '
        'cbAn_tipcon
        '
        Me.cbAn_tipcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbAn_tipcon.DataSource = Nothing
        Me.cbAn_tipcon.DisplayMember = ""
        Me.cbAn_tipcon.Location = New System.Drawing.Point(241, 102)
        Me.cbAn_tipcon.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.cbAn_tipcon.Name = "cbAn_tipcon"
        Me.cbAn_tipcon.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAn_tipcon.Properties.DropDownRows = 30
        Me.cbAn_tipcon.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbAn_tipcon.SelectedValue = ""
        Me.cbAn_tipcon.Size = New System.Drawing.Size(232, 20)
        Me.cbAn_tipcon.TabIndex = 647
        Me.cbAn_tipcon.ValueMember = ""
        '
        'cbAn_tipsup
        '
        Me.cbAn_tipsup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbAn_tipsup.DataSource = Nothing
        Me.cbAn_tipsup.DisplayMember = ""
        Me.cbAn_tipsup.Location = New System.Drawing.Point(241, 131)
        Me.cbAn_tipsup.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.cbAn_tipsup.Name = "cbAn_tipsup"
        Me.cbAn_tipsup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAn_tipsup.Properties.DropDownRows = 30
        Me.cbAn_tipsup.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbAn_tipsup.SelectedValue = ""
        Me.cbAn_tipsup.Size = New System.Drawing.Size(232, 20)
        Me.cbAn_tipsup.TabIndex = 648
        Me.cbAn_tipsup.ValueMember = ""
        '
        'edAn_perc1
        '
        Me.edAn_perc1.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_perc1.EditValue = "0"
        Me.edAn_perc1.Location = New System.Drawing.Point(241, 159)
        Me.edAn_perc1.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.edAn_perc1.Name = "edAn_perc1"
        Me.edAn_perc1.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edAn_perc1.Properties.Appearance.Options.UseBackColor = True
        Me.edAn_perc1.Properties.Appearance.Options.UseTextOptions = True
        Me.edAn_perc1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAn_perc1.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_perc1.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_perc1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_perc1.Properties.MaxLength = 65536
        Me.edAn_perc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_perc1.Size = New System.Drawing.Size(232, 20)
        Me.edAn_perc1.TabIndex = 10
        '
        'edAn_datammissione
        '
        Me.edAn_datammissione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_datammissione.EditValue = "01/01/1900"
        Me.edAn_datammissione.Location = New System.Drawing.Point(241, 73)
        Me.edAn_datammissione.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.edAn_datammissione.Name = "edAn_datammissione"
        Me.edAn_datammissione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_datammissione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_datammissione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_datammissione.Properties.MaxLength = 65536
        Me.edAn_datammissione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_datammissione.Size = New System.Drawing.Size(232, 20)
        Me.edAn_datammissione.TabIndex = 646
        '
        'edAn_Perc2
        '
        Me.edAn_Perc2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_Perc2.EditValue = "0"
        Me.edAn_Perc2.Location = New System.Drawing.Point(241, 187)
        Me.edAn_Perc2.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.edAn_Perc2.Name = "edAn_Perc2"
        Me.edAn_Perc2.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edAn_Perc2.Properties.Appearance.Options.UseBackColor = True
        Me.edAn_Perc2.Properties.Appearance.Options.UseTextOptions = True
        Me.edAn_Perc2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAn_Perc2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_Perc2.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_Perc2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_Perc2.Properties.MaxLength = 65536
        Me.edAn_Perc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_Perc2.Size = New System.Drawing.Size(232, 20)
        Me.edAn_Perc2.TabIndex = 11
        '
        'edAn_maxsottoscr
        '
        Me.edAn_maxsottoscr.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_maxsottoscr.EditValue = "0"
        Me.edAn_maxsottoscr.Location = New System.Drawing.Point(241, 45)
        Me.edAn_maxsottoscr.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.edAn_maxsottoscr.Name = "edAn_maxsottoscr"
        Me.edAn_maxsottoscr.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edAn_maxsottoscr.Properties.Appearance.Options.UseBackColor = True
        Me.edAn_maxsottoscr.Properties.Appearance.Options.UseTextOptions = True
        Me.edAn_maxsottoscr.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAn_maxsottoscr.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_maxsottoscr.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_maxsottoscr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_maxsottoscr.Properties.MaxLength = 65536
        Me.edAn_maxsottoscr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_maxsottoscr.Size = New System.Drawing.Size(232, 20)
        Me.edAn_maxsottoscr.TabIndex = 9
        '
        'edAn_sottoscr
        '
        Me.edAn_sottoscr.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_sottoscr.EditValue = "0"
        Me.edAn_sottoscr.Location = New System.Drawing.Point(241, 17)
        Me.edAn_sottoscr.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.edAn_sottoscr.Name = "edAn_sottoscr"
        Me.edAn_sottoscr.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edAn_sottoscr.Properties.Appearance.Options.UseBackColor = True
        Me.edAn_sottoscr.Properties.Appearance.Options.UseTextOptions = True
        Me.edAn_sottoscr.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAn_sottoscr.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_sottoscr.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_sottoscr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_sottoscr.Properties.MaxLength = 65536
        Me.edAn_sottoscr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_sottoscr.Size = New System.Drawing.Size(232, 20)
        Me.edAn_sottoscr.TabIndex = 8
        '
        'lbAn_perc2
        '
        Me.lbAn_perc2.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_perc2.Location = New System.Drawing.Point(30, 190)
        Me.lbAn_perc2.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_perc2.Name = "lbAn_perc2"
        Me.lbAn_perc2.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_perc2.Size = New System.Drawing.Size(111, 13)
        Me.lbAn_perc2.TabIndex = 7
        Me.lbAn_perc2.Text = "Perc. secondo supero"
        Me.lbAn_perc2.Tooltip = ""
        Me.lbAn_perc2.UseMnemonic = False
        '
        'lbAn_perc1
        '
        Me.lbAn_perc1.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_perc1.Location = New System.Drawing.Point(30, 162)
        Me.lbAn_perc1.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_perc1.Name = "lbAn_perc1"
        Me.lbAn_perc1.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_perc1.Size = New System.Drawing.Size(97, 13)
        Me.lbAn_perc1.TabIndex = 6
        Me.lbAn_perc1.Text = "Perc. primo supero"
        Me.lbAn_perc1.Tooltip = ""
        Me.lbAn_perc1.UseMnemonic = False
        '
        'lbAn_tipsup
        '
        Me.lbAn_tipsup.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_tipsup.Location = New System.Drawing.Point(30, 134)
        Me.lbAn_tipsup.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_tipsup.Name = "lbAn_tipsup"
        Me.lbAn_tipsup.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_tipsup.Size = New System.Drawing.Size(127, 13)
        Me.lbAn_tipsup.TabIndex = 5
        Me.lbAn_tipsup.Text = "Tipo supero quant./perc."
        Me.lbAn_tipsup.Tooltip = ""
        Me.lbAn_tipsup.UseMnemonic = False
        '
        'lbAn_tipcon
        '
        Me.lbAn_tipcon.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_tipcon.Location = New System.Drawing.Point(30, 105)
        Me.lbAn_tipcon.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_tipcon.Name = "lbAn_tipcon"
        Me.lbAn_tipcon.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_tipcon.Size = New System.Drawing.Size(95, 13)
        Me.lbAn_tipcon.TabIndex = 4
        Me.lbAn_tipcon.Text = "Tipo contr. supero"
        Me.lbAn_tipcon.Tooltip = ""
        Me.lbAn_tipcon.UseMnemonic = False
        '
        'lbAn_datammissione
        '
        Me.lbAn_datammissione.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_datammissione.Location = New System.Drawing.Point(30, 76)
        Me.lbAn_datammissione.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_datammissione.Name = "lbAn_datammissione"
        Me.lbAn_datammissione.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_datammissione.Size = New System.Drawing.Size(87, 13)
        Me.lbAn_datammissione.TabIndex = 3
        Me.lbAn_datammissione.Text = "Data ammissione"
        Me.lbAn_datammissione.Tooltip = ""
        Me.lbAn_datammissione.UseMnemonic = False
        '
        'lbAn_maxsottoscr
        '
        Me.lbAn_maxsottoscr.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_maxsottoscr.Location = New System.Drawing.Point(30, 48)
        Me.lbAn_maxsottoscr.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_maxsottoscr.Name = "lbAn_maxsottoscr"
        Me.lbAn_maxsottoscr.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_maxsottoscr.Size = New System.Drawing.Size(150, 13)
        Me.lbAn_maxsottoscr.TabIndex = 2
        Me.lbAn_maxsottoscr.Text = "Quantita massima sottoscritta"
        Me.lbAn_maxsottoscr.Tooltip = ""
        Me.lbAn_maxsottoscr.UseMnemonic = False
        '
        'lbAn_sottoscr
        '
        Me.lbAn_sottoscr.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_sottoscr.Location = New System.Drawing.Point(30, 20)
        Me.lbAn_sottoscr.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_sottoscr.Name = "lbAn_sottoscr"
        Me.lbAn_sottoscr.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_sottoscr.Size = New System.Drawing.Size(107, 13)
        Me.lbAn_sottoscr.TabIndex = 1
        Me.lbAn_sottoscr.Text = "Quantità sottoscritta"
        Me.lbAn_sottoscr.Tooltip = ""
        Me.lbAn_sottoscr.UseMnemonic = False
        '
        'NtsTabPage6
        '
        Me.NtsTabPage6.AllowDrop = True
        Me.NtsTabPage6.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.NtsTabPage6.Appearance.Header.Options.UseFont = True
        Me.NtsTabPage6.Controls.Add(Me.NtsPanel3)
        Me.NtsTabPage6.Enable = True
        Me.NtsTabPage6.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.NtsTabPage6.Name = "NtsTabPage6"
        Me.NtsTabPage6.Size = New System.Drawing.Size(1033, 305)
        Me.NtsTabPage6.Text = "&6 - Variazioni"
        '
        'NtsPanel3
        '
        Me.NtsPanel3.AllowDrop = True
        Me.NtsPanel3.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel3.Appearance.Options.UseBackColor = True
        Me.NtsPanel3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel3.Controls.Add(Me.lbAn_datvar)
        Me.NtsPanel3.Controls.Add(Me.edAn_datvar)
        Me.NtsPanel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.NtsPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NtsPanel3.FreeLayout = False
        Me.NtsPanel3.Location = New System.Drawing.Point(0, 0)
        Me.NtsPanel3.Manager = Nothing
        Me.NtsPanel3.Margin = New System.Windows.Forms.Padding(21, 14, 21, 14)
        Me.NtsPanel3.Name = "NtsPanel3"
        Me.NtsPanel3.NTSAutoScroll = False
        Me.NtsPanel3.Size = New System.Drawing.Size(1033, 305)
        Me.NtsPanel3.TabIndex = 649
        '
        'lbAn_datvar
        '
        Me.lbAn_datvar.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_datvar.Location = New System.Drawing.Point(28, 32)
        Me.lbAn_datvar.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_datvar.Name = "lbAn_datvar"
        Me.lbAn_datvar.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_datvar.Size = New System.Drawing.Size(82, 13)
        Me.lbAn_datvar.TabIndex = 647
        Me.lbAn_datvar.Text = "Data variazione"
        Me.lbAn_datvar.Tooltip = ""
        Me.lbAn_datvar.UseMnemonic = False
        '
        'edAn_datvar
        '
        Me.edAn_datvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_datvar.EditValue = "01/01/1900"
        Me.edAn_datvar.Location = New System.Drawing.Point(150, 29)
        Me.edAn_datvar.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.edAn_datvar.Name = "edAn_datvar"
        Me.edAn_datvar.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_datvar.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_datvar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_datvar.Properties.MaxLength = 65536
        Me.edAn_datvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_datvar.Size = New System.Drawing.Size(146, 20)
        Me.edAn_datvar.TabIndex = 648
        '
        'NtsTabPage7
        '
        Me.NtsTabPage7.AllowDrop = True
        Me.NtsTabPage7.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.NtsTabPage7.Appearance.Header.Options.UseFont = True
        Me.NtsTabPage7.Controls.Add(Me.NtsPanel2)
        Me.NtsTabPage7.Enable = True
        Me.NtsTabPage7.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.NtsTabPage7.Name = "NtsTabPage7"
        Me.NtsTabPage7.Size = New System.Drawing.Size(1033, 305)
        Me.NtsTabPage7.Text = "&7 - Note"
        '
        'NtsPanel2
        '
        Me.NtsPanel2.AllowDrop = True
        Me.NtsPanel2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel2.Appearance.Options.UseBackColor = True
        Me.NtsPanel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel2.Controls.Add(Me.edAn_note1)
        Me.NtsPanel2.Controls.Add(Me.edAn_note2)
        Me.NtsPanel2.Controls.Add(Me.edAn_note5)
        Me.NtsPanel2.Controls.Add(Me.edAn_note3)
        Me.NtsPanel2.Controls.Add(Me.edAn_note4)
        Me.NtsPanel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.NtsPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NtsPanel2.FreeLayout = False
        Me.NtsPanel2.Location = New System.Drawing.Point(0, 0)
        Me.NtsPanel2.Manager = Nothing
        Me.NtsPanel2.Margin = New System.Windows.Forms.Padding(21, 14, 21, 14)
        Me.NtsPanel2.Name = "NtsPanel2"
        Me.NtsPanel2.NTSAutoScroll = False
        Me.NtsPanel2.Size = New System.Drawing.Size(1033, 305)
        Me.NtsPanel2.TabIndex = 649
        '
        'edAn_note1
        '
        Me.edAn_note1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edAn_note1.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_note1.EditValue = ""
        Me.edAn_note1.Location = New System.Drawing.Point(20, 19)
        Me.edAn_note1.Margin = New System.Windows.Forms.Padding(87, 39, 87, 39)
        Me.edAn_note1.Name = "edAn_note1"
        Me.edAn_note1.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_note1.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_note1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_note1.Properties.MaxLength = 65536
        Me.edAn_note1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_note1.Size = New System.Drawing.Size(580, 20)
        Me.edAn_note1.TabIndex = 644
        '
        'edAn_note2
        '
        Me.edAn_note2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edAn_note2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_note2.EditValue = ""
        Me.edAn_note2.Location = New System.Drawing.Point(20, 47)
        Me.edAn_note2.Margin = New System.Windows.Forms.Padding(87, 39, 87, 39)
        Me.edAn_note2.Name = "edAn_note2"
        Me.edAn_note2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_note2.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_note2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_note2.Properties.MaxLength = 65536
        Me.edAn_note2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_note2.Size = New System.Drawing.Size(580, 20)
        Me.edAn_note2.TabIndex = 648
        '
        'edAn_note5
        '
        Me.edAn_note5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edAn_note5.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_note5.EditValue = ""
        Me.edAn_note5.Location = New System.Drawing.Point(20, 133)
        Me.edAn_note5.Margin = New System.Windows.Forms.Padding(87, 39, 87, 39)
        Me.edAn_note5.Name = "edAn_note5"
        Me.edAn_note5.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_note5.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_note5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_note5.Properties.MaxLength = 65536
        Me.edAn_note5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_note5.Size = New System.Drawing.Size(580, 20)
        Me.edAn_note5.TabIndex = 645
        '
        'edAn_note3
        '
        Me.edAn_note3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edAn_note3.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_note3.EditValue = ""
        Me.edAn_note3.Location = New System.Drawing.Point(20, 76)
        Me.edAn_note3.Margin = New System.Windows.Forms.Padding(87, 39, 87, 39)
        Me.edAn_note3.Name = "edAn_note3"
        Me.edAn_note3.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_note3.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_note3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_note3.Properties.MaxLength = 65536
        Me.edAn_note3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_note3.Size = New System.Drawing.Size(580, 20)
        Me.edAn_note3.TabIndex = 647
        '
        'edAn_note4
        '
        Me.edAn_note4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edAn_note4.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAn_note4.EditValue = ""
        Me.edAn_note4.Location = New System.Drawing.Point(20, 104)
        Me.edAn_note4.Margin = New System.Windows.Forms.Padding(87, 39, 87, 39)
        Me.edAn_note4.Name = "edAn_note4"
        Me.edAn_note4.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAn_note4.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAn_note4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAn_note4.Properties.MaxLength = 65536
        Me.edAn_note4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAn_note4.Size = New System.Drawing.Size(580, 20)
        Me.edAn_note4.TabIndex = 646
        '
        'pnTop
        '
        Me.pnTop.AllowDrop = True
        Me.pnTop.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTop.Appearance.Options.UseBackColor = True
        Me.pnTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTop.Controls.Add(Me.lbAn_conto)
        Me.pnTop.Controls.Add(Me.grTerreni)
        Me.pnTop.Controls.Add(Me.lbXx_cap)
        Me.pnTop.Controls.Add(Me.edXx_prov)
        Me.pnTop.Controls.Add(Me.lbXx_citta)
        Me.pnTop.Controls.Add(Me.NtsLabel2)
        Me.pnTop.Controls.Add(Me.edXx_descr2)
        Me.pnTop.Controls.Add(Me.edXx_citta)
        Me.pnTop.Controls.Add(Me.lbXx_indir)
        Me.pnTop.Controls.Add(Me.edXx_cap)
        Me.pnTop.Controls.Add(Me.edXx_descr1)
        Me.pnTop.Controls.Add(Me.edXx_indir)
        Me.pnTop.Controls.Add(Me.lbXx_descr2)
        Me.pnTop.Controls.Add(Me.lbXx_descr1)
        Me.pnTop.Controls.Add(Me.edAn_conto)
        Me.pnTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.FreeLayout = False
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Manager = Nothing
        Me.pnTop.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.NTSAutoScroll = False
        Me.pnTop.Size = New System.Drawing.Size(1039, 189)
        Me.pnTop.TabIndex = 640
        '
        'lbAn_conto
        '
        Me.lbAn_conto.BackColor = System.Drawing.Color.Transparent
        Me.lbAn_conto.Location = New System.Drawing.Point(15, 21)
        Me.lbAn_conto.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbAn_conto.Name = "lbAn_conto"
        Me.lbAn_conto.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbAn_conto.Size = New System.Drawing.Size(39, 13)
        Me.lbAn_conto.TabIndex = 0
        Me.lbAn_conto.Text = "Codice"
        Me.lbAn_conto.Tooltip = ""
        Me.lbAn_conto.UseMnemonic = False
        '
        'grTerreni
        '
        Me.grTerreni.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.grTerreni.Location = New System.Drawing.Point(550, 8)
        Me.grTerreni.MainView = Me.grvTerreni
        Me.grTerreni.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.grTerreni.Name = "grTerreni"
        Me.grTerreni.Size = New System.Drawing.Size(480, 150)
        Me.grTerreni.TabIndex = 639
        Me.grTerreni.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTerreni})
        '
        'grvTerreni
        '
        Me.grvTerreni.ActiveFilterEnabled = False
        Me.grvTerreni.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.tb_coduva, Me.xx_descrizione, Me.tb_suptotale, Me.tb_supvitata, Me.tb_supdoc})
        Me.grvTerreni.Enabled = True
        Me.grvTerreni.GridControl = Me.grTerreni
        Me.grvTerreni.MinRowHeight = 14
        Me.grvTerreni.Name = "grvTerreni"
        Me.grvTerreni.NTSPictureChecked = ""
        Me.grvTerreni.NTSPictureUnchecked = ""
        Me.grvTerreni.OptionsCustomization.AllowRowSizing = True
        Me.grvTerreni.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvTerreni.OptionsNavigation.UseTabKey = False
        Me.grvTerreni.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvTerreni.OptionsView.ColumnAutoWidth = False
        Me.grvTerreni.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvTerreni.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvTerreni.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTerreni.OptionsView.ShowGroupPanel = False
        Me.grvTerreni.RowHeight = 14
        '
        'tb_coduva
        '
        Me.tb_coduva.AppearanceCell.Options.UseBackColor = True
        Me.tb_coduva.AppearanceCell.Options.UseTextOptions = True
        Me.tb_coduva.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tb_coduva.Caption = "Uva"
        Me.tb_coduva.Enabled = True
        Me.tb_coduva.FieldName = "tb_coduva"
        Me.tb_coduva.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_coduva.Name = "tb_coduva"
        Me.tb_coduva.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_coduva.OptionsFilter.AllowFilter = False
        Me.tb_coduva.Visible = True
        Me.tb_coduva.VisibleIndex = 0
        '
        'xx_descrizione
        '
        Me.xx_descrizione.AppearanceCell.Options.UseBackColor = True
        Me.xx_descrizione.AppearanceCell.Options.UseTextOptions = True
        Me.xx_descrizione.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_descrizione.Caption = "Descrizione"
        Me.xx_descrizione.Enabled = True
        Me.xx_descrizione.FieldName = "xx_descrizione"
        Me.xx_descrizione.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_descrizione.Name = "xx_descrizione"
        Me.xx_descrizione.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_descrizione.OptionsFilter.AllowFilter = False
        Me.xx_descrizione.Visible = True
        Me.xx_descrizione.VisibleIndex = 1
        Me.xx_descrizione.Width = 135
        '
        'tb_suptotale
        '
        Me.tb_suptotale.AppearanceCell.Options.UseBackColor = True
        Me.tb_suptotale.AppearanceCell.Options.UseTextOptions = True
        Me.tb_suptotale.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tb_suptotale.Caption = "Sup. totale"
        Me.tb_suptotale.Enabled = True
        Me.tb_suptotale.FieldName = "tb_suptotale"
        Me.tb_suptotale.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_suptotale.Name = "tb_suptotale"
        Me.tb_suptotale.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_suptotale.OptionsFilter.AllowFilter = False
        Me.tb_suptotale.Visible = True
        Me.tb_suptotale.VisibleIndex = 2
        '
        'tb_supvitata
        '
        Me.tb_supvitata.AppearanceCell.Options.UseBackColor = True
        Me.tb_supvitata.AppearanceCell.Options.UseTextOptions = True
        Me.tb_supvitata.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tb_supvitata.Caption = "Sup. vitata"
        Me.tb_supvitata.Enabled = True
        Me.tb_supvitata.FieldName = "tb_supvitata"
        Me.tb_supvitata.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_supvitata.Name = "tb_supvitata"
        Me.tb_supvitata.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_supvitata.OptionsFilter.AllowFilter = False
        Me.tb_supvitata.Visible = True
        Me.tb_supvitata.VisibleIndex = 3
        '
        'tb_supdoc
        '
        Me.tb_supdoc.AppearanceCell.Options.UseBackColor = True
        Me.tb_supdoc.AppearanceCell.Options.UseTextOptions = True
        Me.tb_supdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tb_supdoc.Caption = "Sup. DOC"
        Me.tb_supdoc.Enabled = True
        Me.tb_supdoc.FieldName = "tb_supdoc"
        Me.tb_supdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_supdoc.Name = "tb_supdoc"
        Me.tb_supdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_supdoc.OptionsFilter.AllowFilter = False
        Me.tb_supdoc.Visible = True
        Me.tb_supdoc.VisibleIndex = 4
        '
        'lbXx_cap
        '
        Me.lbXx_cap.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_cap.Location = New System.Drawing.Point(15, 137)
        Me.lbXx_cap.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbXx_cap.Name = "lbXx_cap"
        Me.lbXx_cap.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbXx_cap.Size = New System.Drawing.Size(26, 13)
        Me.lbXx_cap.TabIndex = 9
        Me.lbXx_cap.Text = "Cap"
        Me.lbXx_cap.Tooltip = ""
        Me.lbXx_cap.UseMnemonic = False
        '
        'edXx_prov
        '
        Me.edXx_prov.BackColor = System.Drawing.Color.Transparent
        Me.edXx_prov.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_prov.Cursor = System.Windows.Forms.Cursors.Default
        Me.edXx_prov.Location = New System.Drawing.Point(494, 136)
        Me.edXx_prov.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.edXx_prov.Name = "edXx_prov"
        Me.edXx_prov.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.edXx_prov.Size = New System.Drawing.Size(48, 22)
        Me.edXx_prov.TabIndex = 638
        Me.edXx_prov.Tooltip = ""
        Me.edXx_prov.UseMnemonic = False
        '
        'lbXx_citta
        '
        Me.lbXx_citta.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_citta.Location = New System.Drawing.Point(181, 138)
        Me.lbXx_citta.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbXx_citta.Name = "lbXx_citta"
        Me.lbXx_citta.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbXx_citta.Size = New System.Drawing.Size(30, 13)
        Me.lbXx_citta.TabIndex = 9
        Me.lbXx_citta.Text = "Città"
        Me.lbXx_citta.Tooltip = ""
        Me.lbXx_citta.UseMnemonic = False
        '
        'NtsLabel2
        '
        Me.NtsLabel2.BackColor = System.Drawing.Color.Transparent
        Me.NtsLabel2.Location = New System.Drawing.Point(452, 137)
        Me.NtsLabel2.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.NtsLabel2.Name = "NtsLabel2"
        Me.NtsLabel2.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.NtsLabel2.Size = New System.Drawing.Size(33, 13)
        Me.NtsLabel2.TabIndex = 637
        Me.NtsLabel2.Text = "Prov."
        Me.NtsLabel2.Tooltip = ""
        Me.NtsLabel2.UseMnemonic = False
        '
        'edXx_descr2
        '
        Me.edXx_descr2.BackColor = System.Drawing.Color.Transparent
        Me.edXx_descr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_descr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edXx_descr2.Location = New System.Drawing.Point(92, 74)
        Me.edXx_descr2.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.edXx_descr2.Name = "edXx_descr2"
        Me.edXx_descr2.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.edXx_descr2.Size = New System.Drawing.Size(450, 22)
        Me.edXx_descr2.TabIndex = 46
        Me.edXx_descr2.Tooltip = ""
        Me.edXx_descr2.UseMnemonic = False
        '
        'edXx_citta
        '
        Me.edXx_citta.BackColor = System.Drawing.Color.Transparent
        Me.edXx_citta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_citta.Cursor = System.Windows.Forms.Cursors.Default
        Me.edXx_citta.Location = New System.Drawing.Point(221, 136)
        Me.edXx_citta.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.edXx_citta.Name = "edXx_citta"
        Me.edXx_citta.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.edXx_citta.Size = New System.Drawing.Size(216, 22)
        Me.edXx_citta.TabIndex = 636
        Me.edXx_citta.Tooltip = ""
        Me.edXx_citta.UseMnemonic = False
        '
        'lbXx_indir
        '
        Me.lbXx_indir.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_indir.Location = New System.Drawing.Point(15, 107)
        Me.lbXx_indir.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.lbXx_indir.Name = "lbXx_indir"
        Me.lbXx_indir.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.lbXx_indir.Size = New System.Drawing.Size(47, 13)
        Me.lbXx_indir.TabIndex = 8
        Me.lbXx_indir.Text = "Indirizzo"
        Me.lbXx_indir.Tooltip = ""
        Me.lbXx_indir.UseMnemonic = False
        '
        'edXx_cap
        '
        Me.edXx_cap.BackColor = System.Drawing.Color.Transparent
        Me.edXx_cap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_cap.Cursor = System.Windows.Forms.Cursors.Default
        Me.edXx_cap.Location = New System.Drawing.Point(92, 136)
        Me.edXx_cap.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.edXx_cap.Name = "edXx_cap"
        Me.edXx_cap.NTSBordeStyle = NTSLabel.NTSBorderStyle.BOTTONE
        Me.edXx_cap.Size = New System.Drawing.Size(76, 22)
        Me.edXx_cap.TabIndex = 635
        Me.edXx_cap.Tooltip = ""
        Me.edXx_cap.UseMnemonic = False
        '
        'edXx_descr1
        '
        Me.edXx_descr1.BackColor = System.Drawing.Color.Transparent
        Me.edXx_descr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_descr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.edXx_descr1.Location = New System.Drawing.Point(92, 44)
        Me.edXx_descr1.Margin = New System.Windows.Forms.Padding(116, 0, 116, 0)
        Me.edXx_descr1.Name = "edXx_descr1"
    End Sub

End Class

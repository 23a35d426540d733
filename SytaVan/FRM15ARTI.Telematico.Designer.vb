Partial Class FRM15ARTI
    Inherits SytaVan.FRM__CHIL

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponentPart3()
        Me.edAr_hhgradomin.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhgradomin.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhgradomin.Properties.AutoHeight = False
        Me.edAr_hhgradomin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhgradomin.Properties.MaxLength = 65536
        Me.edAr_hhgradomin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhgradomin.Size = New System.Drawing.Size(104, 20)
        Me.edAr_hhgradomin.TabIndex = 24
        '
        'edAr_hhresa
        '
        Me.edAr_hhresa.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhresa.Location = New System.Drawing.Point(111, 51)
        Me.edAr_hhresa.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhresa.Name = "edAr_hhresa"
        Me.edAr_hhresa.NTSDbField = ""
        Me.edAr_hhresa.NTSFormat = "0"
        Me.edAr_hhresa.NTSForzaVisZoom = False
        Me.edAr_hhresa.NTSOldValue = ""
        Me.edAr_hhresa.Properties.Appearance.Options.UseTextOptions = True
        Me.edAr_hhresa.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAr_hhresa.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhresa.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhresa.Properties.AutoHeight = False
        Me.edAr_hhresa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhresa.Properties.MaxLength = 65536
        Me.edAr_hhresa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhresa.Size = New System.Drawing.Size(104, 20)
        Me.edAr_hhresa.TabIndex = 24
        '
        'edAr_hhpercsupdoc
        '
        Me.edAr_hhpercsupdoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhpercsupdoc.Location = New System.Drawing.Point(111, 164)
        Me.edAr_hhpercsupdoc.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhpercsupdoc.Name = "edAr_hhpercsupdoc"
        Me.edAr_hhpercsupdoc.NTSDbField = ""
        Me.edAr_hhpercsupdoc.NTSFormat = "0"
        Me.edAr_hhpercsupdoc.NTSForzaVisZoom = False
        Me.edAr_hhpercsupdoc.NTSOldValue = ""
        Me.edAr_hhpercsupdoc.Properties.Appearance.Options.UseTextOptions = True
        Me.edAr_hhpercsupdoc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAr_hhpercsupdoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhpercsupdoc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhpercsupdoc.Properties.AutoHeight = False
        Me.edAr_hhpercsupdoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhpercsupdoc.Properties.MaxLength = 65536
        Me.edAr_hhpercsupdoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhpercsupdoc.Size = New System.Drawing.Size(104, 20)
        Me.edAr_hhpercsupdoc.TabIndex = 24
        '
        'edAr_hhartsupero
        '
        Me.edAr_hhartsupero.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhartsupero.Location = New System.Drawing.Point(111, 192)
        Me.edAr_hhartsupero.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhartsupero.Name = "edAr_hhartsupero"
        Me.edAr_hhartsupero.NTSDbField = ""
        Me.edAr_hhartsupero.NTSForzaVisZoom = False
        Me.edAr_hhartsupero.NTSOldValue = ""
        Me.edAr_hhartsupero.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhartsupero.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhartsupero.Properties.AutoHeight = False
        Me.edAr_hhartsupero.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhartsupero.Properties.MaxLength = 65536
        Me.edAr_hhartsupero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhartsupero.Size = New System.Drawing.Size(178, 20)
        Me.edAr_hhartsupero.TabIndex = 662
        '
        'lbXx_hhartsupero
        '
        Me.lbXx_hhartsupero.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhartsupero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhartsupero.Location = New System.Drawing.Point(296, 192)
        Me.lbXx_hhartsupero.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhartsupero.Name = "lbXx_hhartsupero"
        Me.lbXx_hhartsupero.NTSDbField = ""
        Me.lbXx_hhartsupero.Size = New System.Drawing.Size(259, 20)
        Me.lbXx_hhartsupero.TabIndex = 669
        Me.lbXx_hhartsupero.Tooltip = ""
        Me.lbXx_hhartsupero.UseMnemonic = False
        '
        'edAr_hhzonadoc
        '
        Me.edAr_hhzonadoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhzonadoc.Location = New System.Drawing.Point(111, 79)
        Me.edAr_hhzonadoc.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhzonadoc.Name = "edAr_hhzonadoc"
        Me.edAr_hhzonadoc.NTSDbField = ""
        Me.edAr_hhzonadoc.NTSForzaVisZoom = False
        Me.edAr_hhzonadoc.NTSOldValue = ""
        Me.edAr_hhzonadoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhzonadoc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhzonadoc.Properties.AutoHeight = False
        Me.edAr_hhzonadoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhzonadoc.Properties.MaxLength = 65536
        Me.edAr_hhzonadoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhzonadoc.Size = New System.Drawing.Size(104, 20)
        Me.edAr_hhzonadoc.TabIndex = 617
        '
        'edAr_hhalboiscrizione
        '
        Me.edAr_hhalboiscrizione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhalboiscrizione.Location = New System.Drawing.Point(111, 108)
        Me.edAr_hhalboiscrizione.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhalboiscrizione.Name = "edAr_hhalboiscrizione"
        Me.edAr_hhalboiscrizione.NTSDbField = ""
        Me.edAr_hhalboiscrizione.NTSForzaVisZoom = False
        Me.edAr_hhalboiscrizione.NTSOldValue = ""
        Me.edAr_hhalboiscrizione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhalboiscrizione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhalboiscrizione.Properties.AutoHeight = False
        Me.edAr_hhalboiscrizione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhalboiscrizione.Properties.MaxLength = 65536
        Me.edAr_hhalboiscrizione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhalboiscrizione.Size = New System.Drawing.Size(104, 20)
        Me.edAr_hhalboiscrizione.TabIndex = 617
        '
        'edAr_hhtipovinificazione
        '
        Me.edAr_hhtipovinificazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhtipovinificazione.Location = New System.Drawing.Point(111, 136)
        Me.edAr_hhtipovinificazione.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhtipovinificazione.Name = "edAr_hhtipovinificazione"
        Me.edAr_hhtipovinificazione.NTSDbField = ""
        Me.edAr_hhtipovinificazione.NTSForzaVisZoom = False
        Me.edAr_hhtipovinificazione.NTSOldValue = ""
        Me.edAr_hhtipovinificazione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhtipovinificazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhtipovinificazione.Properties.AutoHeight = False
        Me.edAr_hhtipovinificazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhtipovinificazione.Properties.MaxLength = 65536
        Me.edAr_hhtipovinificazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhtipovinificazione.Size = New System.Drawing.Size(104, 20)
        Me.edAr_hhtipovinificazione.TabIndex = 617
        '
        'lbAr_hhgradomin
        '
        Me.lbAr_hhgradomin.AutoSize = True
        Me.lbAr_hhgradomin.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhgradomin.Location = New System.Drawing.Point(11, 29)
        Me.lbAr_hhgradomin.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhgradomin.Name = "lbAr_hhgradomin"
        Me.lbAr_hhgradomin.NTSDbField = ""
        Me.lbAr_hhgradomin.Size = New System.Drawing.Size(71, 13)
        Me.lbAr_hhgradomin.TabIndex = 600
        Me.lbAr_hhgradomin.Text = "Grado minimo"
        Me.lbAr_hhgradomin.Tooltip = ""
        Me.lbAr_hhgradomin.UseMnemonic = False
        '
        'lbAr_hhresa
        '
        Me.lbAr_hhresa.AutoSize = True
        Me.lbAr_hhresa.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhresa.Location = New System.Drawing.Point(11, 56)
        Me.lbAr_hhresa.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhresa.Name = "lbAr_hhresa"
        Me.lbAr_hhresa.NTSDbField = ""
        Me.lbAr_hhresa.Size = New System.Drawing.Size(62, 13)
        Me.lbAr_hhresa.TabIndex = 600
        Me.lbAr_hhresa.Text = "Resa Kg/ha"
        Me.lbAr_hhresa.Tooltip = ""
        Me.lbAr_hhresa.UseMnemonic = False
        '
        'lbAr_hhpercsupdoc
        '
        Me.lbAr_hhpercsupdoc.AutoSize = True
        Me.lbAr_hhpercsupdoc.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhpercsupdoc.Location = New System.Drawing.Point(11, 169)
        Me.lbAr_hhpercsupdoc.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhpercsupdoc.Name = "lbAr_hhpercsupdoc"
        Me.lbAr_hhpercsupdoc.NTSDbField = ""
        Me.lbAr_hhpercsupdoc.Size = New System.Drawing.Size(81, 13)
        Me.lbAr_hhpercsupdoc.TabIndex = 600
        Me.lbAr_hhpercsupdoc.Text = "Perc. sup. DOC"
        Me.lbAr_hhpercsupdoc.Tooltip = ""
        Me.lbAr_hhpercsupdoc.UseMnemonic = False
        '
        'lbAr_hhartsupero
        '
        Me.lbAr_hhartsupero.AutoSize = True
        Me.lbAr_hhartsupero.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhartsupero.Location = New System.Drawing.Point(11, 197)
        Me.lbAr_hhartsupero.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhartsupero.Name = "lbAr_hhartsupero"
        Me.lbAr_hhartsupero.NTSDbField = ""
        Me.lbAr_hhartsupero.Size = New System.Drawing.Size(94, 13)
        Me.lbAr_hhartsupero.TabIndex = 661
        Me.lbAr_hhartsupero.Text = "Art. per sup. DOC"
        Me.lbAr_hhartsupero.Tooltip = ""
        Me.lbAr_hhartsupero.UseMnemonic = False
        '
        'lbAr_hhzonadoc
        '
        Me.lbAr_hhzonadoc.AutoSize = True
        Me.lbAr_hhzonadoc.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhzonadoc.Location = New System.Drawing.Point(11, 84)
        Me.lbAr_hhzonadoc.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhzonadoc.Name = "lbAr_hhzonadoc"
        Me.lbAr_hhzonadoc.NTSDbField = ""
        Me.lbAr_hhzonadoc.Size = New System.Drawing.Size(56, 13)
        Me.lbAr_hhzonadoc.TabIndex = 600
        Me.lbAr_hhzonadoc.Text = "Zona DOC"
        Me.lbAr_hhzonadoc.Tooltip = ""
        Me.lbAr_hhzonadoc.UseMnemonic = False
        '
        'lbAr_hhalboiscrizione
        '
        Me.lbAr_hhalboiscrizione.AutoSize = True
        Me.lbAr_hhalboiscrizione.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhalboiscrizione.Location = New System.Drawing.Point(11, 111)
        Me.lbAr_hhalboiscrizione.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhalboiscrizione.Name = "lbAr_hhalboiscrizione"
        Me.lbAr_hhalboiscrizione.NTSDbField = ""
        Me.lbAr_hhalboiscrizione.Size = New System.Drawing.Size(83, 13)
        Me.lbAr_hhalboiscrizione.TabIndex = 600
        Me.lbAr_hhalboiscrizione.Text = "Cod. albo iscriz."
        Me.lbAr_hhalboiscrizione.Tooltip = ""
        Me.lbAr_hhalboiscrizione.UseMnemonic = False
        '
        'lbAr_hhtipovinificazione
        '
        Me.lbAr_hhtipovinificazione.AutoSize = True
        Me.lbAr_hhtipovinificazione.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhtipovinificazione.Location = New System.Drawing.Point(11, 141)
        Me.lbAr_hhtipovinificazione.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhtipovinificazione.Name = "lbAr_hhtipovinificazione"
        Me.lbAr_hhtipovinificazione.NTSDbField = ""
        Me.lbAr_hhtipovinificazione.Size = New System.Drawing.Size(88, 13)
        Me.lbAr_hhtipovinificazione.TabIndex = 600
        Me.lbAr_hhtipovinificazione.Text = "Tipo vinificazione"
        Me.lbAr_hhtipovinificazione.Tooltip = ""
        Me.lbAr_hhtipovinificazione.UseMnemonic = False
        '
        'lbAr_hhgruppouva
        '
        Me.lbAr_hhgruppouva.AutoSize = True
        Me.lbAr_hhgruppouva.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhgruppouva.Location = New System.Drawing.Point(11, 221)
        Me.lbAr_hhgruppouva.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhgruppouva.Name = "lbAr_hhgruppouva"
        Me.lbAr_hhgruppouva.NTSDbField = ""
        Me.lbAr_hhgruppouva.Size = New System.Drawing.Size(90, 13)
        Me.lbAr_hhgruppouva.TabIndex = 670
        Me.lbAr_hhgruppouva.Text = "Raggruppamento"
        Me.lbAr_hhgruppouva.Tooltip = ""
        Me.lbAr_hhgruppouva.UseMnemonic = False
        '
        'NtsTabPage2
        '
        Me.NtsTabPage2.AllowDrop = True
        Me.NtsTabPage2.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 7.8!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.NtsTabPage2.Appearance.Header.Options.UseFont = True
        Me.NtsTabPage2.Controls.Add(Me.pnTabpag2)
        Me.NtsTabPage2.Enable = True
        Me.NtsTabPage2.Margin = New System.Windows.Forms.Padding(5)
        Me.NtsTabPage2.Name = "NtsTabPage2"
        Me.NtsTabPage2.Size = New System.Drawing.Size(844, 409)
        Me.NtsTabPage2.Text = "Telematico"
        '
        'pnTabpag2
        '
        Me.pnTabpag2.AllowDrop = True
        Me.pnTabpag2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag2.Appearance.Options.UseBackColor = True
        Me.pnTabpag2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag2.Controls.Add(Me.fm15GradiTelematico)
        Me.pnTabpag2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTabpag2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag2.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag2.Margin = New System.Windows.Forms.Padding(5)
        Me.pnTabpag2.Name = "pnTabpag2"
        Me.pnTabpag2.NTSActiveTrasparency = True
        Me.pnTabpag2.Size = New System.Drawing.Size(844, 409)
        Me.pnTabpag2.TabIndex = 550
        Me.pnTabpag2.Text = "NtsPanel2"
        '
        'fm15GradiTelematico
        '
        Me.fm15GradiTelematico.AllowDrop = True
        Me.fm15GradiTelematico.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fm15GradiTelematico.Appearance.Options.UseBackColor = True
        Me.fm15GradiTelematico.Controls.Add(Me.pnTelematicoSx)
        Me.fm15GradiTelematico.Controls.Add(Me.pnTelematicoDx)
        Me.fm15GradiTelematico.Cursor = System.Windows.Forms.Cursors.Default
        Me.fm15GradiTelematico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fm15GradiTelematico.Location = New System.Drawing.Point(0, 0)
        Me.fm15GradiTelematico.Margin = New System.Windows.Forms.Padding(5)
        Me.fm15GradiTelematico.Name = "fm15GradiTelematico"
        Me.fm15GradiTelematico.Size = New System.Drawing.Size(844, 409)
        Me.fm15GradiTelematico.TabIndex = 0
        Me.fm15GradiTelematico.Text = "Codifiche ministeriali"
        '
        'pnTelematicoSx
        '
        Me.pnTelematicoSx.AllowDrop = True
        Me.pnTelematicoSx.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTelematicoSx.Appearance.Options.UseBackColor = True
        Me.pnTelematicoSx.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhtrattamento)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhtrattamento)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhtrattamento)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhmetodoPE)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhmetodoPE)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhmetodoPE)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhprovenienza)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodDOPIGP)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodclassificazione)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhattocert)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodcategoria)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhprovenienza)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhprovenienza)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodDOPIGP)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodDOPIGP)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodclassificazione)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodclassificazione)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhattocert)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhattocert)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodcategoria)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodcategoria)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodcolore)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodcolore)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodcolore)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodzonaviticola)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodzonaviticola)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodzonaviticola)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodebacchus)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodebacchus)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodebacchus)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodstatofisico)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodtenorezucchero)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodbiologico)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodvigna)
        Me.pnTelematicoSx.Controls.Add(Me.edAr_hhcodsottozona)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodvigna)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodvigna)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodstatofisico)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodstatofisico)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodtenorezucchero)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodtenorezucchero)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodbiologico)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodbiologico)
        Me.pnTelematicoSx.Controls.Add(Me.lbXx_hhcodsottozona)
        Me.pnTelematicoSx.Controls.Add(Me.lbAr_hhcodsottozona)
        Me.pnTelematicoSx.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTelematicoSx.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnTelematicoSx.Location = New System.Drawing.Point(2, 20)
        Me.pnTelematicoSx.Name = "pnTelematicoSx"
        Me.pnTelematicoSx.NTSActiveTrasparency = True
        Me.pnTelematicoSx.Size = New System.Drawing.Size(506, 387)
        Me.pnTelematicoSx.TabIndex = 629
        Me.pnTelematicoSx.Text = "NtsPanel1"
        '
        'edAr_hhtrattamento
        '
        Me.edAr_hhtrattamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhtrattamento.Location = New System.Drawing.Point(90, 355)
        Me.edAr_hhtrattamento.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhtrattamento.Name = "edAr_hhtrattamento"
        Me.edAr_hhtrattamento.NTSDbField = ""
        Me.edAr_hhtrattamento.NTSForzaVisZoom = False
        Me.edAr_hhtrattamento.NTSOldValue = ""
        Me.edAr_hhtrattamento.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhtrattamento.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhtrattamento.Properties.AutoHeight = False
        Me.edAr_hhtrattamento.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhtrattamento.Properties.MaxLength = 65536
        Me.edAr_hhtrattamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhtrattamento.Size = New System.Drawing.Size(143, 20)
        Me.edAr_hhtrattamento.TabIndex = 720
        '
        'lbXx_hhtrattamento
        '
        Me.lbXx_hhtrattamento.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhtrattamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhtrattamento.Location = New System.Drawing.Point(243, 357)
        Me.lbXx_hhtrattamento.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhtrattamento.Name = "lbXx_hhtrattamento"
        Me.lbXx_hhtrattamento.NTSDbField = ""
        Me.lbXx_hhtrattamento.Size = New System.Drawing.Size(257, 20)
        Me.lbXx_hhtrattamento.TabIndex = 719
        Me.lbXx_hhtrattamento.Tooltip = ""
        Me.lbXx_hhtrattamento.UseMnemonic = False
        '
        'lbAr_hhtrattamento
        '
        Me.lbAr_hhtrattamento.AutoSize = True
        Me.lbAr_hhtrattamento.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhtrattamento.Location = New System.Drawing.Point(15, 358)
        Me.lbAr_hhtrattamento.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhtrattamento.Name = "lbAr_hhtrattamento"
        Me.lbAr_hhtrattamento.NTSDbField = ""
        Me.lbAr_hhtrattamento.Size = New System.Drawing.Size(67, 13)
        Me.lbAr_hhtrattamento.TabIndex = 718
        Me.lbAr_hhtrattamento.Text = "Trattamento"
        Me.lbAr_hhtrattamento.Tooltip = ""
        Me.lbAr_hhtrattamento.UseMnemonic = False
        '
        'edAr_hhmetodoPE
        '
        Me.edAr_hhmetodoPE.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhmetodoPE.Location = New System.Drawing.Point(90, 330)
        Me.edAr_hhmetodoPE.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhmetodoPE.Name = "edAr_hhmetodoPE"
        Me.edAr_hhmetodoPE.NTSDbField = ""
        Me.edAr_hhmetodoPE.NTSForzaVisZoom = False
        Me.edAr_hhmetodoPE.NTSOldValue = ""
        Me.edAr_hhmetodoPE.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhmetodoPE.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhmetodoPE.Properties.AutoHeight = False
        Me.edAr_hhmetodoPE.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhmetodoPE.Properties.MaxLength = 65536
        Me.edAr_hhmetodoPE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhmetodoPE.Size = New System.Drawing.Size(143, 20)
        Me.edAr_hhmetodoPE.TabIndex = 717
        '
        'lbXx_hhmetodoPE
        '
        Me.lbXx_hhmetodoPE.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhmetodoPE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhmetodoPE.Location = New System.Drawing.Point(243, 332)
        Me.lbXx_hhmetodoPE.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhmetodoPE.Name = "lbXx_hhmetodoPE"
        Me.lbXx_hhmetodoPE.NTSDbField = ""
        Me.lbXx_hhmetodoPE.Size = New System.Drawing.Size(257, 20)
        Me.lbXx_hhmetodoPE.TabIndex = 716
        Me.lbXx_hhmetodoPE.Tooltip = ""
        Me.lbXx_hhmetodoPE.UseMnemonic = False
        '
        'lbAr_hhmetodoPE
        '
        Me.lbAr_hhmetodoPE.AutoSize = True
        Me.lbAr_hhmetodoPE.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhmetodoPE.Location = New System.Drawing.Point(15, 333)
        Me.lbAr_hhmetodoPE.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhmetodoPE.Name = "lbAr_hhmetodoPE"
        Me.lbAr_hhmetodoPE.NTSDbField = ""
        Me.lbAr_hhmetodoPE.Size = New System.Drawing.Size(58, 13)
        Me.lbAr_hhmetodoPE.TabIndex = 715
        Me.lbAr_hhmetodoPE.Text = "Metodo PE"
        Me.lbAr_hhmetodoPE.Tooltip = ""
        Me.lbAr_hhmetodoPE.UseMnemonic = False
        '
        'edAr_hhprovenienza
        '
        Me.edAr_hhprovenienza.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhprovenienza.Location = New System.Drawing.Point(90, 105)
        Me.edAr_hhprovenienza.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhprovenienza.Name = "edAr_hhprovenienza"
        Me.edAr_hhprovenienza.NTSDbField = ""
        Me.edAr_hhprovenienza.NTSForzaVisZoom = False
        Me.edAr_hhprovenienza.NTSOldValue = ""
        Me.edAr_hhprovenienza.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhprovenienza.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhprovenienza.Properties.AutoHeight = False
        Me.edAr_hhprovenienza.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhprovenienza.Properties.MaxLength = 65536
        Me.edAr_hhprovenienza.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhprovenienza.Size = New System.Drawing.Size(143, 20)
        Me.edAr_hhprovenienza.TabIndex = 702
        '
        'edAr_hhcodDOPIGP
        '
        Me.edAr_hhcodDOPIGP.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodDOPIGP.Location = New System.Drawing.Point(90, 80)
        Me.edAr_hhcodDOPIGP.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodDOPIGP.Name = "edAr_hhcodDOPIGP"
        Me.edAr_hhcodDOPIGP.NTSDbField = ""
        Me.edAr_hhcodDOPIGP.NTSForzaVisZoom = False
        Me.edAr_hhcodDOPIGP.NTSOldValue = ""
        Me.edAr_hhcodDOPIGP.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhcodDOPIGP.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhcodDOPIGP.Properties.AutoHeight = False
        Me.edAr_hhcodDOPIGP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhcodDOPIGP.Properties.MaxLength = 65536
        Me.edAr_hhcodDOPIGP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhcodDOPIGP.Size = New System.Drawing.Size(143, 20)
        Me.edAr_hhcodDOPIGP.TabIndex = 701
        '
        'edAr_hhcodclassificazione
        '
        Me.edAr_hhcodclassificazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodclassificazione.Location = New System.Drawing.Point(90, 55)
        Me.edAr_hhcodclassificazione.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodclassificazione.Name = "edAr_hhcodclassificazione"
        Me.edAr_hhcodclassificazione.NTSDbField = ""
        Me.edAr_hhcodclassificazione.NTSForzaVisZoom = False
        Me.edAr_hhcodclassificazione.NTSOldValue = ""
        Me.edAr_hhcodclassificazione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhcodclassificazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhcodclassificazione.Properties.AutoHeight = False
        Me.edAr_hhcodclassificazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhcodclassificazione.Properties.MaxLength = 65536
        Me.edAr_hhcodclassificazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhcodclassificazione.Size = New System.Drawing.Size(143, 20)
        Me.edAr_hhcodclassificazione.TabIndex = 700
        '
        'edAr_hhattocert
        '
        Me.edAr_hhattocert.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhattocert.Location = New System.Drawing.Point(90, 30)
        Me.edAr_hhattocert.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhattocert.Name = "edAr_hhattocert"
        Me.edAr_hhattocert.NTSDbField = ""
        Me.edAr_hhattocert.NTSForzaVisZoom = False
        Me.edAr_hhattocert.NTSOldValue = ""
        Me.edAr_hhattocert.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhattocert.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhattocert.Properties.AutoHeight = False
        Me.edAr_hhattocert.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhattocert.Properties.MaxLength = 65536
        Me.edAr_hhattocert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhattocert.Size = New System.Drawing.Size(143, 20)
        Me.edAr_hhattocert.TabIndex = 699
        '
        'edAr_hhcodcategoria
        '
        Me.edAr_hhcodcategoria.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodcategoria.Location = New System.Drawing.Point(90, 5)
        Me.edAr_hhcodcategoria.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodcategoria.Name = "edAr_hhcodcategoria"
        Me.edAr_hhcodcategoria.NTSDbField = ""
        Me.edAr_hhcodcategoria.NTSForzaVisZoom = False
        Me.edAr_hhcodcategoria.NTSOldValue = ""
        Me.edAr_hhcodcategoria.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhcodcategoria.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhcodcategoria.Properties.AutoHeight = False
        Me.edAr_hhcodcategoria.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhcodcategoria.Properties.MaxLength = 65536
        Me.edAr_hhcodcategoria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhcodcategoria.Size = New System.Drawing.Size(143, 20)
        Me.edAr_hhcodcategoria.TabIndex = 698
        '
        'lbXx_hhprovenienza
        '
        Me.lbXx_hhprovenienza.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhprovenienza.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhprovenienza.Location = New System.Drawing.Point(243, 107)
        Me.lbXx_hhprovenienza.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhprovenienza.Name = "lbXx_hhprovenienza"
        Me.lbXx_hhprovenienza.NTSDbField = ""
        Me.lbXx_hhprovenienza.Size = New System.Drawing.Size(257, 20)
        Me.lbXx_hhprovenienza.TabIndex = 646
        Me.lbXx_hhprovenienza.Tooltip = ""
        Me.lbXx_hhprovenienza.UseMnemonic = False
        '
        'lbAr_hhprovenienza
        '
        Me.lbAr_hhprovenienza.AutoSize = True
        Me.lbAr_hhprovenienza.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhprovenienza.Location = New System.Drawing.Point(15, 108)
        Me.lbAr_hhprovenienza.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhprovenienza.Name = "lbAr_hhprovenienza"
        Me.lbAr_hhprovenienza.NTSDbField = ""
        Me.lbAr_hhprovenienza.Size = New System.Drawing.Size(66, 13)
        Me.lbAr_hhprovenienza.TabIndex = 644
        Me.lbAr_hhprovenienza.Text = "Provenienza"
        Me.lbAr_hhprovenienza.Tooltip = ""
        Me.lbAr_hhprovenienza.UseMnemonic = False
        '
        'lbXx_hhcodDOPIGP
        '
        Me.lbXx_hhcodDOPIGP.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhcodDOPIGP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhcodDOPIGP.Location = New System.Drawing.Point(243, 82)
        Me.lbXx_hhcodDOPIGP.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhcodDOPIGP.Name = "lbXx_hhcodDOPIGP"
        Me.lbXx_hhcodDOPIGP.NTSDbField = ""
        Me.lbXx_hhcodDOPIGP.Size = New System.Drawing.Size(257, 20)
        Me.lbXx_hhcodDOPIGP.TabIndex = 643
        Me.lbXx_hhcodDOPIGP.Tooltip = ""
        Me.lbXx_hhcodDOPIGP.UseMnemonic = False
        '
        'lbAr_hhcodDOPIGP
        '
        Me.lbAr_hhcodDOPIGP.AutoSize = True
        Me.lbAr_hhcodDOPIGP.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhcodDOPIGP.Location = New System.Drawing.Point(15, 83)
        Me.lbAr_hhcodDOPIGP.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhcodDOPIGP.Name = "lbAr_hhcodDOPIGP"
        Me.lbAr_hhcodDOPIGP.NTSDbField = ""
        Me.lbAr_hhcodDOPIGP.Size = New System.Drawing.Size(47, 13)
        Me.lbAr_hhcodDOPIGP.TabIndex = 641
        Me.lbAr_hhcodDOPIGP.Text = "Dop/IGP"
        Me.lbAr_hhcodDOPIGP.Tooltip = ""
        Me.lbAr_hhcodDOPIGP.UseMnemonic = False
        '
        'lbXx_hhcodclassificazione
        '
        Me.lbXx_hhcodclassificazione.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhcodclassificazione.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhcodclassificazione.Location = New System.Drawing.Point(243, 57)
        Me.lbXx_hhcodclassificazione.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhcodclassificazione.Name = "lbXx_hhcodclassificazione"
        Me.lbXx_hhcodclassificazione.NTSDbField = ""
        Me.lbXx_hhcodclassificazione.Size = New System.Drawing.Size(257, 20)
        Me.lbXx_hhcodclassificazione.TabIndex = 640
        Me.lbXx_hhcodclassificazione.Tooltip = ""
        Me.lbXx_hhcodclassificazione.UseMnemonic = False
        '
        'lbAr_hhcodclassificazione
        '
        Me.lbAr_hhcodclassificazione.AutoSize = True
        Me.lbAr_hhcodclassificazione.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhcodclassificazione.Location = New System.Drawing.Point(15, 58)
        Me.lbAr_hhcodclassificazione.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhcodclassificazione.Name = "lbAr_hhcodclassificazione"
        Me.lbAr_hhcodclassificazione.NTSDbField = ""
        Me.lbAr_hhcodclassificazione.Size = New System.Drawing.Size(60, 13)
        Me.lbAr_hhcodclassificazione.TabIndex = 638
        Me.lbAr_hhcodclassificazione.Text = "Classificaz."
        Me.lbAr_hhcodclassificazione.Tooltip = ""
        Me.lbAr_hhcodclassificazione.UseMnemonic = False
        '
        'lbXx_hhattocert
        '
        Me.lbXx_hhattocert.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhattocert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhattocert.Location = New System.Drawing.Point(243, 32)
        Me.lbXx_hhattocert.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhattocert.Name = "lbXx_hhattocert"
        Me.lbXx_hhattocert.NTSDbField = ""
        Me.lbXx_hhattocert.Size = New System.Drawing.Size(257, 20)
        Me.lbXx_hhattocert.TabIndex = 637
        Me.lbXx_hhattocert.Tooltip = ""
        Me.lbXx_hhattocert.UseMnemonic = False
        '
        'lbAr_hhattocert
        '
        Me.lbAr_hhattocert.AutoSize = True
        Me.lbAr_hhattocert.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhattocert.Location = New System.Drawing.Point(15, 33)
        Me.lbAr_hhattocert.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhattocert.Name = "lbAr_hhattocert"
        Me.lbAr_hhattocert.NTSDbField = ""
        Me.lbAr_hhattocert.Size = New System.Drawing.Size(57, 13)
        Me.lbAr_hhattocert.TabIndex = 635
        Me.lbAr_hhattocert.Text = "Atto/Cert."
        Me.lbAr_hhattocert.Tooltip = ""
        Me.lbAr_hhattocert.UseMnemonic = False
        '
        'lbXx_hhcodcategoria
        '
        Me.lbXx_hhcodcategoria.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhcodcategoria.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhcodcategoria.Location = New System.Drawing.Point(243, 7)
        Me.lbXx_hhcodcategoria.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhcodcategoria.Name = "lbXx_hhcodcategoria"
        Me.lbXx_hhcodcategoria.NTSDbField = ""
        Me.lbXx_hhcodcategoria.Size = New System.Drawing.Size(257, 20)
        Me.lbXx_hhcodcategoria.TabIndex = 634
        Me.lbXx_hhcodcategoria.Tooltip = ""
        Me.lbXx_hhcodcategoria.UseMnemonic = False
        '
        'lbAr_hhcodcategoria
        '
        Me.lbAr_hhcodcategoria.AutoSize = True
        Me.lbAr_hhcodcategoria.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhcodcategoria.Location = New System.Drawing.Point(15, 8)
        Me.lbAr_hhcodcategoria.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhcodcategoria.Name = "lbAr_hhcodcategoria"
        Me.lbAr_hhcodcategoria.NTSDbField = ""
        Me.lbAr_hhcodcategoria.Size = New System.Drawing.Size(54, 13)
        Me.lbAr_hhcodcategoria.TabIndex = 632
        Me.lbAr_hhcodcategoria.Text = "Categoria"
        Me.lbAr_hhcodcategoria.Tooltip = ""
        Me.lbAr_hhcodcategoria.UseMnemonic = False
        '
        'edAr_hhcodcolore
        '
        Me.edAr_hhcodcolore.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodcolore.Location = New System.Drawing.Point(90, 205)
        Me.edAr_hhcodcolore.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodcolore.Name = "edAr_hhcodcolore"
        Me.edAr_hhcodcolore.NTSDbField = ""
        Me.edAr_hhcodcolore.NTSForzaVisZoom = False
        Me.edAr_hhcodcolore.NTSOldValue = ""
        Me.edAr_hhcodcolore.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhcodcolore.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhcodcolore.Properties.AutoHeight = False
        Me.edAr_hhcodcolore.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    End Sub


End Class

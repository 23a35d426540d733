Partial Class FRM15PAMC
  Inherits SytaVan.FRM__CHIL

  Private Sub InitializeComponentPart2()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15PAMC))
    Me.edPmc_vinocausale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_vinocausale.Name = "edPmc_vinocausale"
    Me.edPmc_vinocausale.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_vinocausale.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_vinocausale.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_vinocausale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_vinocausale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_vinocausale.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_vinocausale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_vinocausale.Properties.MaxLength = 65536
    Me.edPmc_vinocausale.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_vinocausale.Size = New System.Drawing.Size(72, 20)
    Me.lbXx_vinocausale.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_vinocausale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_vinocausale.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_vinocausale.Location = New System.Drawing.Point(234, 52)
    Me.lbXx_vinocausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_vinocausale.Name = "lbXx_vinocausale"
    Me.lbXx_vinocausale.Size = New System.Drawing.Size(396, 22)
    Me.lbXx_vinocausale.UseMnemonic = False
    Me.lbXx_vinocod.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_vinocod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_vinocod.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_vinocod.Location = New System.Drawing.Point(234, 27)
    Me.lbXx_vinocod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_vinocod.Name = "lbXx_vinocod"
    Me.lbXx_vinocod.Size = New System.Drawing.Size(395, 22)
    Me.lbXx_vinocod.UseMnemonic = False
    Me.lbPmc_vinocod.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_vinocod.Location = New System.Drawing.Point(14, 34)
    Me.lbPmc_vinocod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_vinocod.Name = "lbPmc_vinocod"
    Me.lbPmc_vinocod.Size = New System.Drawing.Size(43, 13)
    Me.lbPmc_vinocod.Text = "Articolo"
    Me.lbPmc_vinocod.UseMnemonic = False
    Me.edPmc_vinocod.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_vinocod.EditValue = ""
    Me.edPmc_vinocod.Location = New System.Drawing.Point(84, 25)
    Me.edPmc_vinocod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_vinocod.Name = "edPmc_vinocod"
    Me.edPmc_vinocod.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_vinocod.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_vinocod.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_vinocod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
    Me.edPmc_vinocod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_vinocod.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_vinocod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_vinocod.Properties.MaxLength = 65536
    Me.edPmc_vinocod.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_vinocod.Size = New System.Drawing.Size(117, 20)
    Me.lbPmc_vinogiorni.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_vinogiorni.Location = New System.Drawing.Point(14, 76)
    Me.lbPmc_vinogiorni.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_vinogiorni.Name = "lbPmc_vinogiorni"
    Me.lbPmc_vinogiorni.Size = New System.Drawing.Size(34, 13)
    Me.lbPmc_vinogiorni.Text = "Giorni"
    Me.lbPmc_vinogiorni.UseMnemonic = False
    Me.edPmc_vinogiorni.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_vinogiorni.EditValue = "0"
    Me.edPmc_vinogiorni.Location = New System.Drawing.Point(84, 73)
    Me.edPmc_vinogiorni.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_vinogiorni.Name = "edPmc_vinogiorni"
    Me.edPmc_vinogiorni.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_vinogiorni.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_vinogiorni.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_vinogiorni.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_vinogiorni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_vinogiorni.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_vinogiorni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_vinogiorni.Properties.MaxLength = 65536
    Me.edPmc_vinogiorni.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_vinogiorni.Size = New System.Drawing.Size(72, 20)
    Me.fmFeccia2.AllowDrop = True
    Me.fmFeccia2.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.fmFeccia2.Appearance.Options.UseBackColor = True
    Me.fmFeccia2.Controls.Add(Me.lbPmc_feccia2causale)
    Me.fmFeccia2.Controls.Add(Me.edPmc_feccia2causale)
    Me.fmFeccia2.Controls.Add(Me.lbXx_feccia2causale)
    Me.fmFeccia2.Controls.Add(Me.lbXx_feccia2cod)
    Me.fmFeccia2.Controls.Add(Me.lbPmc_feccia1cod)
    Me.fmFeccia2.Controls.Add(Me.edPmc_feccia2cod)
    Me.fmFeccia2.Controls.Add(Me.lbPmc_feccia2giorni)
    Me.fmFeccia2.Controls.Add(Me.edPmc_feccia2giorni)
    Me.fmFeccia2.Controls.Add(Me.lbPmc_feccia2perc)
    Me.fmFeccia2.Controls.Add(Me.edPmc_feccia2perc)
    Me.fmFeccia2.Location = New System.Drawing.Point(12, 556)
    Me.fmFeccia2.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.fmFeccia2.Name = "fmFeccia2"
    Me.fmFeccia2.Size = New System.Drawing.Size(671, 105)
    Me.fmFeccia2.Text = "FECCIA 2"
    Me.lbPmc_feccia2causale.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_feccia2causale.Location = New System.Drawing.Point(6, 59)
    Me.lbPmc_feccia2causale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_feccia2causale.Name = "lbPmc_feccia2causale"
    Me.lbPmc_feccia2causale.Size = New System.Drawing.Size(63, 13)
    Me.lbPmc_feccia2causale.Text = "Causale (C)"
    Me.lbPmc_feccia2causale.UseMnemonic = False
    Me.edPmc_feccia2causale.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_feccia2causale.EditValue = "0"
    Me.edPmc_feccia2causale.Location = New System.Drawing.Point(89, 55)
    Me.edPmc_feccia2causale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_feccia2causale.Name = "edPmc_feccia2causale"
    Me.edPmc_feccia2causale.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_feccia2causale.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_feccia2causale.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_feccia2causale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_feccia2causale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_feccia2causale.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_feccia2causale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_feccia2causale.Properties.MaxLength = 65536
    Me.edPmc_feccia2causale.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_feccia2causale.Size = New System.Drawing.Size(80, 20)
    Me.lbXx_feccia2causale.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_feccia2causale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_feccia2causale.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_feccia2causale.Location = New System.Drawing.Point(233, 55)
    Me.lbXx_feccia2causale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_feccia2causale.Name = "lbXx_feccia2causale"
    Me.lbXx_feccia2causale.Size = New System.Drawing.Size(430, 22)
    Me.lbXx_feccia2causale.UseMnemonic = False
    Me.lbXx_feccia2cod.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_feccia2cod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_feccia2cod.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_feccia2cod.Location = New System.Drawing.Point(233, 27)
    Me.lbXx_feccia2cod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_feccia2cod.Name = "lbXx_feccia2cod"
    Me.lbXx_feccia2cod.Size = New System.Drawing.Size(430, 24)
    Me.lbXx_feccia2cod.UseMnemonic = False
    Me.lbPmc_feccia1cod.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_feccia1cod.Location = New System.Drawing.Point(6, 34)
    Me.lbPmc_feccia1cod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_feccia1cod.Name = "lbPmc_feccia1cod"
    Me.lbPmc_feccia1cod.Size = New System.Drawing.Size(43, 13)
    Me.lbPmc_feccia1cod.Text = "Articolo"
    Me.lbPmc_feccia1cod.UseMnemonic = False
    Me.edPmc_feccia2cod.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_feccia2cod.EditValue = ""
    Me.edPmc_feccia2cod.Location = New System.Drawing.Point(89, 29)
    Me.edPmc_feccia2cod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_feccia2cod.Name = "edPmc_feccia2cod"
    Me.edPmc_feccia2cod.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_feccia2cod.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_feccia2cod.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_feccia2cod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
    Me.edPmc_feccia2cod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_feccia2cod.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_feccia2cod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_feccia2cod.Properties.MaxLength = 65536
    Me.edPmc_feccia2cod.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_feccia2cod.Size = New System.Drawing.Size(133, 20)
    Me.lbPmc_feccia2giorni.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_feccia2giorni.Location = New System.Drawing.Point(6, 82)
    Me.lbPmc_feccia2giorni.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_feccia2giorni.Name = "lbPmc_feccia2giorni"
    Me.lbPmc_feccia2giorni.Size = New System.Drawing.Size(34, 13)
    Me.lbPmc_feccia2giorni.Text = "Giorni"
    Me.lbPmc_feccia2giorni.UseMnemonic = False
    Me.edPmc_feccia2giorni.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_feccia2giorni.EditValue = "0"
    Me.edPmc_feccia2giorni.Location = New System.Drawing.Point(89, 79)
    Me.edPmc_feccia2giorni.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_feccia2giorni.Name = "edPmc_feccia2giorni"
    Me.edPmc_feccia2giorni.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_feccia2giorni.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_feccia2giorni.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_feccia2giorni.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_feccia2giorni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_feccia2giorni.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_feccia2giorni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_feccia2giorni.Properties.MaxLength = 65536
    Me.edPmc_feccia2giorni.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_feccia2giorni.Size = New System.Drawing.Size(80, 20)
    Me.lbPmc_feccia2perc.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_feccia2perc.Location = New System.Drawing.Point(230, 82)
    Me.lbPmc_feccia2perc.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_feccia2perc.Name = "lbPmc_feccia2perc"
    Me.lbPmc_feccia2perc.Size = New System.Drawing.Size(64, 13)
    Me.lbPmc_feccia2perc.Text = "Percentuale"
    Me.lbPmc_feccia2perc.UseMnemonic = False
    Me.edPmc_feccia2perc.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_feccia2perc.EditValue = "0"
    Me.edPmc_feccia2perc.Location = New System.Drawing.Point(535, 79)
    Me.edPmc_feccia2perc.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_feccia2perc.Name = "edPmc_feccia2perc"
    Me.edPmc_feccia2perc.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_feccia2perc.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_feccia2perc.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_feccia2perc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_feccia2perc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_feccia2perc.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_feccia2perc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_feccia2perc.Properties.MaxLength = 65536
    Me.edPmc_feccia2perc.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_feccia2perc.Size = New System.Drawing.Size(128, 20)
    Me.fmVinonuovo.AllowDrop = True
    Me.fmVinonuovo.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.fmVinonuovo.Appearance.Options.UseBackColor = True
    Me.fmVinonuovo.Controls.Add(Me.lbPmc_vinofercausalecar)
    Me.fmVinonuovo.Controls.Add(Me.edPmc_vinofercausalecar)
    Me.fmVinonuovo.Controls.Add(Me.lbXx_vinofercausalecar)
    Me.fmVinonuovo.Controls.Add(Me.lbPmc_vinofercausale)
    Me.fmVinonuovo.Controls.Add(Me.edPmc_vinofercausale)
    Me.fmVinonuovo.Controls.Add(Me.lbXx_vinofercausale)
    Me.fmVinonuovo.Controls.Add(Me.lbXx_vinofercod)
    Me.fmVinonuovo.Controls.Add(Me.lbPmc_vinofercod)
    Me.fmVinonuovo.Controls.Add(Me.edPmc_vinofercod)
    Me.fmVinonuovo.Controls.Add(Me.lbPmc_vinofergiorni)
    Me.fmVinonuovo.Controls.Add(Me.edPmc_vinofergiorni)
    Me.fmVinonuovo.Controls.Add(Me.lbPmc_massavol)
    Me.fmVinonuovo.Controls.Add(Me.edPmc_massavol)
    Me.fmVinonuovo.Controls.Add(Me.ckPmc_aggmassavol)
    Me.fmVinonuovo.Controls.Add(Me.ckPmc_aggvasca)
    Me.fmVinonuovo.Location = New System.Drawing.Point(689, 419)
    Me.fmVinonuovo.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.fmVinonuovo.Name = "fmVinonuovo"
    Me.fmVinonuovo.Size = New System.Drawing.Size(643, 131)
    Me.fmVinonuovo.Text = "VINO NUOVO IN FERMENTAZIONE"
    Me.lbPmc_vinofercausalecar.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_vinofercausalecar.Location = New System.Drawing.Point(14, 58)
    Me.lbPmc_vinofercausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_vinofercausalecar.Name = "lbPmc_vinofercausalecar"
    Me.lbPmc_vinofercausalecar.Size = New System.Drawing.Size(63, 13)
    Me.lbPmc_vinofercausalecar.Text = "Causale (C)"
    Me.lbPmc_vinofercausalecar.UseMnemonic = False
    Me.edPmc_vinofercausalecar.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_vinofercausalecar.EditValue = "0"
    Me.edPmc_vinofercausalecar.Location = New System.Drawing.Point(84, 56)
    Me.edPmc_vinofercausalecar.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_vinofercausalecar.Name = "edPmc_vinofercausalecar"
    Me.edPmc_vinofercausalecar.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_vinofercausalecar.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_vinofercausalecar.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_vinofercausalecar.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_vinofercausalecar.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_vinofercausalecar.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_vinofercausalecar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_vinofercausalecar.Properties.MaxLength = 65536
    Me.edPmc_vinofercausalecar.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_vinofercausalecar.Size = New System.Drawing.Size(72, 20)
    Me.lbXx_vinofercausalecar.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_vinofercausalecar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_vinofercausalecar.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_vinofercausalecar.Location = New System.Drawing.Point(236, 52)
    Me.lbXx_vinofercausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_vinofercausalecar.Name = "lbXx_vinofercausalecar"
    Me.lbXx_vinofercausalecar.Size = New System.Drawing.Size(393, 23)
    Me.lbXx_vinofercausalecar.UseMnemonic = False
    Me.lbPmc_vinofercausale.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_vinofercausale.Location = New System.Drawing.Point(14, 83)
    Me.lbPmc_vinofercausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_vinofercausale.Name = "lbPmc_vinofercausale"
    Me.lbPmc_vinofercausale.Size = New System.Drawing.Size(62, 13)
    Me.lbPmc_vinofercausale.Text = "Causale (S)"
    Me.lbPmc_vinofercausale.UseMnemonic = False
    Me.edPmc_vinofercausale.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_vinofercausale.EditValue = "0"
    Me.edPmc_vinofercausale.Location = New System.Drawing.Point(84, 83)
    Me.edPmc_vinofercausale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_vinofercausale.Name = "edPmc_vinofercausale"
    Me.edPmc_vinofercausale.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_vinofercausale.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_vinofercausale.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_vinofercausale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_vinofercausale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_vinofercausale.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_vinofercausale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_vinofercausale.Properties.MaxLength = 65536
    Me.edPmc_vinofercausale.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_vinofercausale.Size = New System.Drawing.Size(72, 20)
    Me.lbXx_vinofercausale.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_vinofercausale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_vinofercausale.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_vinofercausale.Location = New System.Drawing.Point(236, 79)
    Me.lbXx_vinofercausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_vinofercausale.Name = "lbXx_vinofercausale"
    Me.lbXx_vinofercausale.Size = New System.Drawing.Size(393, 22)
    Me.lbXx_vinofercausale.UseMnemonic = False
    Me.lbXx_vinofercod.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_vinofercod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_vinofercod.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_vinofercod.Location = New System.Drawing.Point(236, 26)
    Me.lbXx_vinofercod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_vinofercod.Name = "lbXx_vinofercod"
    Me.lbXx_vinofercod.Size = New System.Drawing.Size(393, 24)
    Me.lbXx_vinofercod.UseMnemonic = False
    Me.lbPmc_vinofercod.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_vinofercod.Location = New System.Drawing.Point(14, 33)
    Me.lbPmc_vinofercod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_vinofercod.Name = "lbPmc_vinofercod"
    Me.lbPmc_vinofercod.Size = New System.Drawing.Size(43, 13)
    Me.lbPmc_vinofercod.Text = "Articolo"
    Me.lbPmc_vinofercod.UseMnemonic = False
    Me.edPmc_vinofercod.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_vinofercod.EditValue = ""
    Me.edPmc_vinofercod.Location = New System.Drawing.Point(84, 30)
    Me.edPmc_vinofercod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_vinofercod.Name = "edPmc_vinofercod"
    Me.edPmc_vinofercod.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_vinofercod.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_vinofercod.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_vinofercod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
    Me.edPmc_vinofercod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_vinofercod.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_vinofercod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_vinofercod.Properties.MaxLength = 65536
    Me.edPmc_vinofercod.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_vinofercod.Size = New System.Drawing.Size(117, 20)
    Me.lbPmc_vinofergiorni.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_vinofergiorni.Location = New System.Drawing.Point(14, 110)
    Me.lbPmc_vinofergiorni.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_vinofergiorni.Name = "lbPmc_vinofergiorni"
    Me.lbPmc_vinofergiorni.Size = New System.Drawing.Size(34, 13)
    Me.lbPmc_vinofergiorni.Text = "Giorni"
    Me.lbPmc_vinofergiorni.UseMnemonic = False
    Me.edPmc_vinofergiorni.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_vinofergiorni.EditValue = "0"
    Me.edPmc_vinofergiorni.Location = New System.Drawing.Point(84, 106)
    Me.edPmc_vinofergiorni.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_vinofergiorni.Name = "edPmc_vinofergiorni"
    Me.edPmc_vinofergiorni.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_vinofergiorni.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_vinofergiorni.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_vinofergiorni.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_vinofergiorni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_vinofergiorni.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_vinofergiorni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_vinofergiorni.Properties.MaxLength = 65536
    Me.edPmc_vinofergiorni.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_vinofergiorni.Size = New System.Drawing.Size(72, 20)
    Me.lbPmc_massavol.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_massavol.Location = New System.Drawing.Point(239, 110)
    Me.lbPmc_massavol.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_massavol.Name = "lbPmc_massavol"
    Me.lbPmc_massavol.Size = New System.Drawing.Size(81, 13)
    Me.lbPmc_massavol.Text = "Massa volumica"
    Me.lbPmc_massavol.UseMnemonic = False
    Me.edPmc_massavol.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_massavol.EditValue = "0"
    Me.edPmc_massavol.Location = New System.Drawing.Point(321, 107)
    Me.edPmc_massavol.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_massavol.Name = "edPmc_massavol"
    Me.edPmc_massavol.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_massavol.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_massavol.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_massavol.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_massavol.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_massavol.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_massavol.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_massavol.Properties.MaxLength = 65536
    Me.edPmc_massavol.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_massavol.Size = New System.Drawing.Size(89, 20)
    Me.ckPmc_aggmassavol.Cursor = System.Windows.Forms.Cursors.Default
    Me.ckPmc_aggmassavol.Location = New System.Drawing.Point(422, 108)
    Me.ckPmc_aggmassavol.Margin = New System.Windows.Forms.Padding(5)
    Me.ckPmc_aggmassavol.Name = "ckPmc_aggmassavol"
    Me.ckPmc_aggmassavol.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.ckPmc_aggmassavol.Properties.Appearance.Options.UseBackColor = True
    Me.ckPmc_aggmassavol.Properties.AutoHeight = False
    Me.ckPmc_aggmassavol.Properties.Caption = "Agg. mass vol."
    Me.ckPmc_aggmassavol.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
    Me.ckPmc_aggmassavol.Properties.PictureChecked = CType(resources.GetObject("ckPmc_aggmassavol.Properties.PictureChecked"), System.Drawing.Image)
    Me.ckPmc_aggmassavol.Properties.PictureUnchecked = CType(resources.GetObject("ckPmc_aggmassavol.Properties.PictureUnchecked"), System.Drawing.Image)
    Me.ckPmc_aggmassavol.Size = New System.Drawing.Size(103, 19)
    Me.ckPmc_aggvasca.Cursor = System.Windows.Forms.Cursors.Default
    Me.ckPmc_aggvasca.Location = New System.Drawing.Point(544, 107)
    Me.ckPmc_aggvasca.Margin = New System.Windows.Forms.Padding(5)
    Me.ckPmc_aggvasca.Name = "ckPmc_aggvasca"
    Me.ckPmc_aggvasca.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.ckPmc_aggvasca.Properties.Appearance.Options.UseBackColor = True
    Me.ckPmc_aggvasca.Properties.AutoHeight = False
    Me.ckPmc_aggvasca.Properties.Caption = "Agg. vasca"
    Me.ckPmc_aggvasca.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
    Me.ckPmc_aggvasca.Properties.PictureChecked = CType(resources.GetObject("ckPmc_aggvasca.Properties.PictureChecked"), System.Drawing.Image)
    Me.ckPmc_aggvasca.Properties.PictureUnchecked = CType(resources.GetObject("ckPmc_aggvasca.Properties.PictureUnchecked"), System.Drawing.Image)
    Me.ckPmc_aggvasca.Size = New System.Drawing.Size(85, 19)
    Me.fmFeccia1.AllowDrop = True
    Me.fmFeccia1.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.fmFeccia1.Appearance.Options.UseBackColor = True
    Me.fmFeccia1.Controls.Add(Me.lbPmc_feccia1causale)
    Me.fmFeccia1.Controls.Add(Me.edPmc_feccia1causale)
    Me.fmFeccia1.Controls.Add(Me.lbXx_feccia1causale)
    Me.fmFeccia1.Controls.Add(Me.lbXx_feccia1cod)
    Me.fmFeccia1.Controls.Add(Me.lbPmc_fecccia1cod)
    Me.fmFeccia1.Controls.Add(Me.edPmc_feccia1cod)
    Me.fmFeccia1.Controls.Add(Me.lbPmc_feccia1giorni)
    Me.fmFeccia1.Controls.Add(Me.edPmc_feccia1giorni)
    Me.fmFeccia1.Controls.Add(Me.lbPmc_feccia1perc)
    Me.fmFeccia1.Controls.Add(Me.edPmc_feccia1perc)
    Me.fmFeccia1.Location = New System.Drawing.Point(9, 419)
    Me.fmFeccia1.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.fmFeccia1.Name = "fmFeccia1"
    Me.fmFeccia1.Size = New System.Drawing.Size(674, 131)
    Me.fmFeccia1.Text = "FECCIA 1"
    Me.lbPmc_feccia1causale.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_feccia1causale.Location = New System.Drawing.Point(9, 61)
    Me.lbPmc_feccia1causale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_feccia1causale.Name = "lbPmc_feccia1causale"
    Me.lbPmc_feccia1causale.Size = New System.Drawing.Size(63, 13)
    Me.lbPmc_feccia1causale.Text = "Causale (C)"
    Me.lbPmc_feccia1causale.UseMnemonic = False
    Me.edPmc_feccia1causale.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_feccia1causale.EditValue = "0"
    Me.edPmc_feccia1causale.Location = New System.Drawing.Point(92, 56)
    Me.edPmc_feccia1causale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_feccia1causale.Name = "edPmc_feccia1causale"
    Me.edPmc_feccia1causale.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_feccia1causale.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_feccia1causale.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_feccia1causale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_feccia1causale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_feccia1causale.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_feccia1causale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_feccia1causale.Properties.MaxLength = 65536
    Me.edPmc_feccia1causale.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_feccia1causale.Size = New System.Drawing.Size(80, 20)
    Me.lbXx_feccia1causale.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_feccia1causale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_feccia1causale.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_feccia1causale.Location = New System.Drawing.Point(236, 58)
    Me.lbXx_feccia1causale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_feccia1causale.Name = "lbXx_feccia1causale"
    Me.lbXx_feccia1causale.Size = New System.Drawing.Size(430, 22)
    Me.lbXx_feccia1causale.UseMnemonic = False
    Me.lbXx_feccia1cod.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_feccia1cod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_feccia1cod.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbXx_feccia1cod.Location = New System.Drawing.Point(236, 32)
    Me.lbXx_feccia1cod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbXx_feccia1cod.Name = "lbXx_feccia1cod"
    Me.lbXx_feccia1cod.Size = New System.Drawing.Size(430, 22)
    Me.lbXx_feccia1cod.UseMnemonic = False
    Me.lbPmc_fecccia1cod.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_fecccia1cod.Location = New System.Drawing.Point(11, 33)
    Me.lbPmc_fecccia1cod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_fecccia1cod.Name = "lbPmc_fecccia1cod"
    Me.lbPmc_fecccia1cod.Size = New System.Drawing.Size(43, 13)
    Me.lbPmc_fecccia1cod.Text = "Articolo"
    Me.lbPmc_fecccia1cod.UseMnemonic = False
    Me.edPmc_feccia1cod.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_feccia1cod.EditValue = ""
    Me.edPmc_feccia1cod.Location = New System.Drawing.Point(94, 30)
    Me.edPmc_feccia1cod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_feccia1cod.Name = "edPmc_feccia1cod"
    Me.edPmc_feccia1cod.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_feccia1cod.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_feccia1cod.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_feccia1cod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
    Me.edPmc_feccia1cod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_feccia1cod.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_feccia1cod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_feccia1cod.Properties.MaxLength = 65536
    Me.edPmc_feccia1cod.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPmc_feccia1cod.Size = New System.Drawing.Size(131, 20)
    Me.lbPmc_feccia1giorni.BackColor = System.Drawing.Color.Transparent
    Me.lbPmc_feccia1giorni.Location = New System.Drawing.Point(9, 85)
    Me.lbPmc_feccia1giorni.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    Me.lbPmc_feccia1giorni.Name = "lbPmc_feccia1giorni"
    Me.lbPmc_feccia1giorni.Size = New System.Drawing.Size(34, 13)
    Me.lbPmc_feccia1giorni.Text = "Giorni"
    Me.lbPmc_feccia1giorni.UseMnemonic = False
    Me.edPmc_feccia1giorni.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPmc_feccia1giorni.EditValue = "0"
    Me.edPmc_feccia1giorni.Location = New System.Drawing.Point(92, 82)
    Me.edPmc_feccia1giorni.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
    Me.edPmc_feccia1giorni.Name = "edPmc_feccia1giorni"
    Me.edPmc_feccia1giorni.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPmc_feccia1giorni.Properties.Appearance.Options.UseBackColor = True
    Me.edPmc_feccia1giorni.Properties.Appearance.Options.UseTextOptions = True
    Me.edPmc_feccia1giorni.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPmc_feccia1giorni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPmc_feccia1giorni.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPmc_feccia1giorni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPmc_feccia1giorni.Properties.MaxLength = 65536
  End Sub

End Class

Partial Class FRM15PAMC
    Inherits SytaVan.FRM__CHIL

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15PAMC))
        Me.edPmc_feccia1giorni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_feccia1giorni.Size = New System.Drawing.Size(80, 20)
        Me.lbPmc_feccia1perc.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_feccia1perc.Location = New System.Drawing.Point(233, 85)
        Me.lbPmc_feccia1perc.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_feccia1perc.Name = "lbPmc_feccia1perc"
        Me.lbPmc_feccia1perc.Size = New System.Drawing.Size(64, 13)
        Me.lbPmc_feccia1perc.Text = "Percentuale"
        Me.lbPmc_feccia1perc.UseMnemonic = False
        Me.edPmc_feccia1perc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_feccia1perc.EditValue = "0"
        Me.edPmc_feccia1perc.Location = New System.Drawing.Point(538, 82)
        Me.edPmc_feccia1perc.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_feccia1perc.Name = "edPmc_feccia1perc"
        Me.edPmc_feccia1perc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_feccia1perc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_feccia1perc.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_feccia1perc.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_feccia1perc.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_feccia1perc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_feccia1perc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_feccia1perc.Properties.MaxLength = 65536
        Me.edPmc_feccia1perc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_feccia1perc.Size = New System.Drawing.Size(128, 20)
        Me.fmMPF.AllowDrop = True
        Me.fmMPF.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmMPF.Appearance.Options.UseBackColor = True
        Me.fmMPF.Controls.Add(Me.lbPmc_mostocausalecar)
        Me.fmMPF.Controls.Add(Me.edPmc_mostocausalecar)
        Me.fmMPF.Controls.Add(Me.lbXx_mostocausalecar)
        Me.fmMPF.Controls.Add(Me.lbPmc_mostocausale)
        Me.fmMPF.Controls.Add(Me.edPmc_mostocausale)
        Me.fmMPF.Controls.Add(Me.lbXx_mostocausale)
        Me.fmMPF.Controls.Add(Me.lbXx_mostocod)
        Me.fmMPF.Controls.Add(Me.lbPmc_mostocod)
        Me.fmMPF.Controls.Add(Me.edPmc_mostocod)
        Me.fmMPF.Controls.Add(Me.lbPmc_mostogiorni)
        Me.fmMPF.Controls.Add(Me.edPmc_mostogiorni)
        Me.fmMPF.Controls.Add(Me.lbPmc_massavolmpf)
        Me.fmMPF.Controls.Add(Me.edPmc_massavolmpf)
        Me.fmMPF.Controls.Add(Me.ckPmc_aggmassavolmpf)
        Me.fmMPF.Controls.Add(Me.ckPmc_aggvascampf)
        Me.fmMPF.Location = New System.Drawing.Point(689, 287)
        Me.fmMPF.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.fmMPF.Name = "fmMPF"
        Me.fmMPF.Size = New System.Drawing.Size(643, 126)
        Me.fmMPF.Text = "MOSTO PARZIALMENTE FERMENTATO"
        Me.lbPmc_mostocausalecar.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_mostocausalecar.Location = New System.Drawing.Point(14, 54)
        Me.lbPmc_mostocausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_mostocausalecar.Name = "lbPmc_mostocausalecar"
        Me.lbPmc_mostocausalecar.Size = New System.Drawing.Size(63, 13)
        Me.lbPmc_mostocausalecar.Text = "Causale (C)"
        Me.lbPmc_mostocausalecar.UseMnemonic = False
        Me.edPmc_mostocausalecar.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_mostocausalecar.EditValue = "0"
        Me.edPmc_mostocausalecar.Location = New System.Drawing.Point(84, 54)
        Me.edPmc_mostocausalecar.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_mostocausalecar.Name = "edPmc_mostocausalecar"
        Me.edPmc_mostocausalecar.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_mostocausalecar.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_mostocausalecar.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_mostocausalecar.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_mostocausalecar.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_mostocausalecar.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_mostocausalecar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_mostocausalecar.Properties.MaxLength = 65536
        Me.edPmc_mostocausalecar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_mostocausalecar.Size = New System.Drawing.Size(72, 20)
        Me.lbXx_mostocausalecar.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_mostocausalecar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_mostocausalecar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_mostocausalecar.Location = New System.Drawing.Point(236, 50)
        Me.lbXx_mostocausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_mostocausalecar.Name = "lbXx_mostocausalecar"
        Me.lbXx_mostocausalecar.Size = New System.Drawing.Size(396, 22)
        Me.lbXx_mostocausalecar.UseMnemonic = False
        Me.lbPmc_mostocausale.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_mostocausale.Location = New System.Drawing.Point(14, 80)
        Me.lbPmc_mostocausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_mostocausale.Name = "lbPmc_mostocausale"
        Me.lbPmc_mostocausale.Size = New System.Drawing.Size(62, 13)
        Me.lbPmc_mostocausale.Text = "Causale (S)"
        Me.lbPmc_mostocausale.UseMnemonic = False
        Me.edPmc_mostocausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_mostocausale.EditValue = "0"
        Me.edPmc_mostocausale.Location = New System.Drawing.Point(84, 79)
        Me.edPmc_mostocausale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_mostocausale.Name = "edPmc_mostocausale"
        Me.edPmc_mostocausale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_mostocausale.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_mostocausale.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_mostocausale.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_mostocausale.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_mostocausale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_mostocausale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_mostocausale.Properties.MaxLength = 65536
        Me.edPmc_mostocausale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_mostocausale.Size = New System.Drawing.Size(72, 20)
        Me.lbXx_mostocausale.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_mostocausale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_mostocausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_mostocausale.Location = New System.Drawing.Point(236, 75)
        Me.lbXx_mostocausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_mostocausale.Name = "lbXx_mostocausale"
        Me.lbXx_mostocausale.Size = New System.Drawing.Size(396, 22)
        Me.lbXx_mostocausale.UseMnemonic = False
        Me.lbXx_mostocod.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_mostocod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_mostocod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_mostocod.Location = New System.Drawing.Point(236, 26)
        Me.lbXx_mostocod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_mostocod.Name = "lbXx_mostocod"
        Me.lbXx_mostocod.Size = New System.Drawing.Size(396, 22)
        Me.lbXx_mostocod.UseMnemonic = False
        Me.lbPmc_mostocod.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_mostocod.Location = New System.Drawing.Point(14, 31)
        Me.lbPmc_mostocod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_mostocod.Name = "lbPmc_mostocod"
        Me.lbPmc_mostocod.Size = New System.Drawing.Size(43, 13)
        Me.lbPmc_mostocod.Text = "Articolo"
        Me.lbPmc_mostocod.UseMnemonic = False
        Me.edPmc_mostocod.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_mostocod.EditValue = ""
        Me.edPmc_mostocod.Location = New System.Drawing.Point(84, 30)
        Me.edPmc_mostocod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_mostocod.Name = "edPmc_mostocod"
        Me.edPmc_mostocod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_mostocod.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_mostocod.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_mostocod.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_mostocod.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_mostocod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edPmc_mostocod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_mostocod.Properties.MaxLength = 65536
        Me.edPmc_mostocod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_mostocod.Size = New System.Drawing.Size(117, 20)
        Me.lbPmc_mostogiorni.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_mostogiorni.Location = New System.Drawing.Point(14, 104)
        Me.lbPmc_mostogiorni.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_mostogiorni.Name = "lbPmc_mostogiorni"
        Me.lbPmc_mostogiorni.Size = New System.Drawing.Size(34, 13)
        Me.lbPmc_mostogiorni.Text = "Giorni"
        Me.lbPmc_mostogiorni.UseMnemonic = False
        Me.edPmc_mostogiorni.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_mostogiorni.EditValue = "0"
        Me.edPmc_mostogiorni.Location = New System.Drawing.Point(84, 102)
        Me.edPmc_mostogiorni.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_mostogiorni.Name = "edPmc_mostogiorni"
        Me.edPmc_mostogiorni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_mostogiorni.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_mostogiorni.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_mostogiorni.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_mostogiorni.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_mostogiorni.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_mostogiorni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_mostogiorni.Properties.MaxLength = 65536
        Me.edPmc_mostogiorni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_mostogiorni.Size = New System.Drawing.Size(72, 20)
        Me.lbPmc_massavolmpf.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_massavolmpf.Location = New System.Drawing.Point(236, 106)
        Me.lbPmc_massavolmpf.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_massavolmpf.Name = "lbPmc_massavolmpf"
        Me.lbPmc_massavolmpf.Size = New System.Drawing.Size(81, 13)
        Me.lbPmc_massavolmpf.Text = "Massa volumica"
        Me.lbPmc_massavolmpf.UseMnemonic = False
        Me.edPmc_massavolmpf.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_massavolmpf.EditValue = "0"
        Me.edPmc_massavolmpf.Location = New System.Drawing.Point(321, 101)
        Me.edPmc_massavolmpf.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_massavolmpf.Name = "edPmc_massavolmpf"
        Me.edPmc_massavolmpf.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_massavolmpf.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_massavolmpf.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_massavolmpf.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_massavolmpf.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_massavolmpf.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_massavolmpf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_massavolmpf.Properties.MaxLength = 65536
        Me.edPmc_massavolmpf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_massavolmpf.Size = New System.Drawing.Size(89, 20)
        Me.ckPmc_aggmassavolmpf.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckPmc_aggmassavolmpf.Location = New System.Drawing.Point(422, 102)
        Me.ckPmc_aggmassavolmpf.Margin = New System.Windows.Forms.Padding(5)
        Me.ckPmc_aggmassavolmpf.Name = "ckPmc_aggmassavolmpf"
        Me.ckPmc_aggmassavolmpf.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckPmc_aggmassavolmpf.Properties.Appearance.Options.UseBackColor = True
        Me.ckPmc_aggmassavolmpf.Properties.AutoHeight = False
        Me.ckPmc_aggmassavolmpf.Properties.Caption = "Agg. mass vol."
        Me.ckPmc_aggmassavolmpf.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.ckPmc_aggmassavolmpf.Properties.PictureChecked = CType(resources.GetObject("ckPmc_aggmassavolmpf.Properties.PictureChecked"), System.Drawing.Image)
        Me.ckPmc_aggmassavolmpf.Properties.PictureUnchecked = CType(resources.GetObject("ckPmc_aggmassavolmpf.Properties.PictureUnchecked"), System.Drawing.Image)
        Me.ckPmc_aggmassavolmpf.Size = New System.Drawing.Size(103, 19)
        Me.ckPmc_aggvascampf.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckPmc_aggvascampf.Location = New System.Drawing.Point(544, 103)
        Me.ckPmc_aggvascampf.Margin = New System.Windows.Forms.Padding(5)
        Me.ckPmc_aggvascampf.Name = "ckPmc_aggvascampf"
        Me.ckPmc_aggvascampf.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckPmc_aggvascampf.Properties.Appearance.Options.UseBackColor = True
        Me.ckPmc_aggvascampf.Properties.AutoHeight = False
        Me.ckPmc_aggvascampf.Properties.Caption = "Agg. vasca"
        Me.ckPmc_aggvascampf.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.ckPmc_aggvascampf.Properties.PictureChecked = CType(resources.GetObject("ckPmc_aggvascampf.Properties.PictureChecked"), System.Drawing.Image)
        Me.ckPmc_aggvascampf.Properties.PictureUnchecked = CType(resources.GetObject("ckPmc_aggvascampf.Properties.PictureUnchecked"), System.Drawing.Image)
        Me.ckPmc_aggvascampf.Size = New System.Drawing.Size(86, 19)
        Me.fmVinaccia.AllowDrop = True
        Me.fmVinaccia.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmVinaccia.Appearance.Options.UseBackColor = True
        Me.fmVinaccia.Controls.Add(Me.lbPmc_vinacciacausale)
        Me.fmVinaccia.Controls.Add(Me.edPmc_vinacciacausale)
        Me.fmVinaccia.Controls.Add(Me.lbXx_vinacciacausale)
        Me.fmVinaccia.Controls.Add(Me.lbXx_vinacciacod)
        Me.fmVinaccia.Controls.Add(Me.lbPmc_vinacciacod)
        Me.fmVinaccia.Controls.Add(Me.edPmc_vinacciacod)
        Me.fmVinaccia.Controls.Add(Me.lbPmc_vinacciagiorni)
        Me.fmVinaccia.Controls.Add(Me.edPmc_vinacciagiorni)
        Me.fmVinaccia.Controls.Add(Me.NtsLabel1)
        Me.fmVinaccia.Controls.Add(Me.NtsTextBoxNum1)
        Me.fmVinaccia.Controls.Add(Me.lbPmc_vinacciaperc)
        Me.fmVinaccia.Controls.Add(Me.edPmc_vinacciaperc)
        Me.fmVinaccia.Location = New System.Drawing.Point(9, 287)
        Me.fmVinaccia.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.fmVinaccia.Name = "fmVinaccia"
        Me.fmVinaccia.Size = New System.Drawing.Size(674, 126)
        Me.fmVinaccia.Text = "VINACCIA"
        Me.lbPmc_vinacciacausale.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_vinacciacausale.Location = New System.Drawing.Point(9, 56)
        Me.lbPmc_vinacciacausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_vinacciacausale.Name = "lbPmc_vinacciacausale"
        Me.lbPmc_vinacciacausale.Size = New System.Drawing.Size(63, 13)
        Me.lbPmc_vinacciacausale.Text = "Causale (C)"
        Me.lbPmc_vinacciacausale.UseMnemonic = False
        Me.edPmc_vinacciacausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_vinacciacausale.EditValue = "0"
        Me.edPmc_vinacciacausale.Location = New System.Drawing.Point(92, 51)
        Me.edPmc_vinacciacausale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_vinacciacausale.Name = "edPmc_vinacciacausale"
        Me.edPmc_vinacciacausale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_vinacciacausale.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_vinacciacausale.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_vinacciacausale.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_vinacciacausale.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_vinacciacausale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_vinacciacausale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_vinacciacausale.Properties.MaxLength = 65536
        Me.edPmc_vinacciacausale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_vinacciacausale.Size = New System.Drawing.Size(80, 20)
        Me.lbXx_vinacciacausale.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_vinacciacausale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_vinacciacausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_vinacciacausale.Location = New System.Drawing.Point(236, 49)
        Me.lbXx_vinacciacausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_vinacciacausale.Name = "lbXx_vinacciacausale"
        Me.lbXx_vinacciacausale.Size = New System.Drawing.Size(430, 22)
        Me.lbXx_vinacciacausale.UseMnemonic = False
        Me.lbXx_vinacciacod.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_vinacciacod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_vinacciacod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_vinacciacod.Location = New System.Drawing.Point(236, 24)
        Me.lbXx_vinacciacod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_vinacciacod.Name = "lbXx_vinacciacod"
        Me.lbXx_vinacciacod.Size = New System.Drawing.Size(430, 24)
        Me.lbXx_vinacciacod.UseMnemonic = False
        Me.lbPmc_vinacciacod.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_vinacciacod.Location = New System.Drawing.Point(9, 33)
        Me.lbPmc_vinacciacod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_vinacciacod.Name = "lbPmc_vinacciacod"
        Me.lbPmc_vinacciacod.Size = New System.Drawing.Size(43, 13)
        Me.lbPmc_vinacciacod.Text = "Articolo"
        Me.lbPmc_vinacciacod.UseMnemonic = False
        Me.edPmc_vinacciacod.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_vinacciacod.EditValue = ""
        Me.edPmc_vinacciacod.Location = New System.Drawing.Point(92, 26)
        Me.edPmc_vinacciacod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_vinacciacod.Name = "edPmc_vinacciacod"
        Me.edPmc_vinacciacod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_vinacciacod.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_vinacciacod.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_vinacciacod.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_vinacciacod.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_vinacciacod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edPmc_vinacciacod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_vinacciacod.Properties.MaxLength = 65536
        Me.edPmc_vinacciacod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_vinacciacod.Size = New System.Drawing.Size(133, 20)
        Me.lbPmc_vinacciagiorni.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_vinacciagiorni.Location = New System.Drawing.Point(9, 79)
        Me.lbPmc_vinacciagiorni.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_vinacciagiorni.Name = "lbPmc_vinacciagiorni"
        Me.lbPmc_vinacciagiorni.Size = New System.Drawing.Size(34, 13)
        Me.lbPmc_vinacciagiorni.Text = "Giorni"
        Me.lbPmc_vinacciagiorni.UseMnemonic = False
        Me.edPmc_vinacciagiorni.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_vinacciagiorni.EditValue = "0"
        Me.edPmc_vinacciagiorni.Location = New System.Drawing.Point(92, 76)
        Me.edPmc_vinacciagiorni.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_vinacciagiorni.Name = "edPmc_vinacciagiorni"
        Me.edPmc_vinacciagiorni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_vinacciagiorni.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_vinacciagiorni.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_vinacciagiorni.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_vinacciagiorni.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_vinacciagiorni.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_vinacciagiorni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_vinacciagiorni.Properties.MaxLength = 65536
        Me.edPmc_vinacciagiorni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_vinacciagiorni.Size = New System.Drawing.Size(80, 20)
        Me.NtsLabel1.BackColor = System.Drawing.Color.Transparent
        Me.NtsLabel1.Location = New System.Drawing.Point(319, -61)
        Me.NtsLabel1.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.NtsLabel1.Name = "NtsLabel1"
        Me.NtsLabel1.Size = New System.Drawing.Size(64, 13)
        Me.NtsLabel1.Text = "Percentuale"
        Me.NtsLabel1.UseMnemonic = False
        Me.NtsTextBoxNum1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NtsTextBoxNum1.EditValue = "0"
        Me.NtsTextBoxNum1.Location = New System.Drawing.Point(687, -68)
        Me.NtsTextBoxNum1.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.NtsTextBoxNum1.Name = "NtsTextBoxNum1"
        Me.NtsTextBoxNum1.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.NtsTextBoxNum1.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.NtsTextBoxNum1.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.NtsTextBoxNum1.Properties.Appearance.Options.UseBackColor = True
        Me.NtsTextBoxNum1.Properties.Appearance.Options.UseTextOptions = True
        Me.NtsTextBoxNum1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.NtsTextBoxNum1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.NtsTextBoxNum1.Properties.MaxLength = 65536
        Me.NtsTextBoxNum1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NtsTextBoxNum1.Size = New System.Drawing.Size(261, 20)
        Me.lbPmc_vinacciaperc.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_vinacciaperc.Location = New System.Drawing.Point(233, 79)
        Me.lbPmc_vinacciaperc.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_vinacciaperc.Name = "lbPmc_vinacciaperc"
        Me.lbPmc_vinacciaperc.Size = New System.Drawing.Size(64, 13)
        Me.lbPmc_vinacciaperc.Text = "Percentuale"
        Me.lbPmc_vinacciaperc.UseMnemonic = False
        Me.edPmc_vinacciaperc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_vinacciaperc.EditValue = "0"
        Me.edPmc_vinacciaperc.Location = New System.Drawing.Point(538, 76)
        Me.edPmc_vinacciaperc.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_vinacciaperc.Name = "edPmc_vinacciaperc"
        Me.edPmc_vinacciaperc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_vinacciaperc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_vinacciaperc.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_vinacciaperc.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_vinacciaperc.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_vinacciaperc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_vinacciaperc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_vinacciaperc.Properties.MaxLength = 65536
        Me.edPmc_vinacciaperc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_vinacciaperc.Size = New System.Drawing.Size(128, 20)
        Me.fmMostoKG.AllowDrop = True
        Me.fmMostoKG.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmMostoKG.Appearance.Options.UseBackColor = True
        Me.fmMostoKG.Controls.Add(Me.lbPmc_mostokgcausalecar)
        Me.fmMostoKG.Controls.Add(Me.edPmc_mostokgcausalecar)
        Me.fmMostoKG.Controls.Add(Me.lbXx_mostokgcausalecar)
        Me.fmMostoKG.Controls.Add(Me.lbPmc_mostokgcausale)
        Me.fmMostoKG.Controls.Add(Me.edPmc_mostokgcausale)
        Me.fmMostoKG.Controls.Add(Me.lbXx_mostokgcausale)
        Me.fmMostoKG.Controls.Add(Me.lbXx_mostokgcod)
        Me.fmMostoKG.Controls.Add(Me.lbPmc_mostokgcod)
        Me.fmMostoKG.Controls.Add(Me.edPmc_mostokgcod)
        Me.fmMostoKG.Location = New System.Drawing.Point(689, 165)
        Me.fmMostoKG.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.fmMostoKG.Name = "fmMostoKG"
        Me.fmMostoKG.Size = New System.Drawing.Size(643, 113)
        Me.fmMostoKG.Text = "MOSTO KG"
        Me.lbPmc_mostokgcausalecar.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_mostokgcausalecar.Location = New System.Drawing.Point(17, 58)
        Me.lbPmc_mostokgcausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_mostokgcausalecar.Name = "lbPmc_mostokgcausalecar"
        Me.lbPmc_mostokgcausalecar.Size = New System.Drawing.Size(63, 13)
        Me.lbPmc_mostokgcausalecar.Text = "Causale (C)"
        Me.lbPmc_mostokgcausalecar.UseMnemonic = False
        Me.edPmc_mostokgcausalecar.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_mostokgcausalecar.EditValue = "0"
        Me.edPmc_mostokgcausalecar.Location = New System.Drawing.Point(84, 54)
        Me.edPmc_mostokgcausalecar.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_mostokgcausalecar.Name = "edPmc_mostokgcausalecar"
        Me.edPmc_mostokgcausalecar.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_mostokgcausalecar.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_mostokgcausalecar.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_mostokgcausalecar.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_mostokgcausalecar.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_mostokgcausalecar.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_mostokgcausalecar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_mostokgcausalecar.Properties.MaxLength = 65536
        Me.edPmc_mostokgcausalecar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_mostokgcausalecar.Size = New System.Drawing.Size(72, 20)
        Me.lbXx_mostokgcausalecar.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_mostokgcausalecar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_mostokgcausalecar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_mostokgcausalecar.Location = New System.Drawing.Point(234, 52)
        Me.lbXx_mostokgcausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_mostokgcausalecar.Name = "lbXx_mostokgcausalecar"
        Me.lbXx_mostokgcausalecar.Size = New System.Drawing.Size(396, 23)
        Me.lbXx_mostokgcausalecar.UseMnemonic = False
        Me.lbPmc_mostokgcausale.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_mostokgcausale.Location = New System.Drawing.Point(17, 85)
        Me.lbPmc_mostokgcausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_mostokgcausale.Name = "lbPmc_mostokgcausale"
        Me.lbPmc_mostokgcausale.Size = New System.Drawing.Size(62, 13)
        Me.lbPmc_mostokgcausale.Text = "Causale (S)"
        Me.lbPmc_mostokgcausale.UseMnemonic = False
        Me.edPmc_mostokgcausale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.edPmc_mostokgcausale.EditValue = "0"
        Me.edPmc_mostokgcausale.Location = New System.Drawing.Point(84, 81)
        Me.edPmc_mostokgcausale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_mostokgcausale.Name = "edPmc_mostokgcausale"
        Me.edPmc_mostokgcausale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_mostokgcausale.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_mostokgcausale.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_mostokgcausale.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_mostokgcausale.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_mostokgcausale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_mostokgcausale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_mostokgcausale.Properties.MaxLength = 65536
        Me.edPmc_mostokgcausale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_mostokgcausale.Size = New System.Drawing.Size(72, 20)
        Me.lbXx_mostokgcausale.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_mostokgcausale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_mostokgcausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_mostokgcausale.Location = New System.Drawing.Point(234, 79)
        Me.lbXx_mostokgcausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_mostokgcausale.Name = "lbXx_mostokgcausale"
        Me.lbXx_mostokgcausale.Size = New System.Drawing.Size(396, 23)
        Me.lbXx_mostokgcausale.UseMnemonic = False
        Me.lbXx_mostokgcod.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_mostokgcod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_mostokgcod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_mostokgcod.Location = New System.Drawing.Point(234, 25)
        Me.lbXx_mostokgcod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_mostokgcod.Name = "lbXx_mostokgcod"
        Me.lbXx_mostokgcod.Size = New System.Drawing.Size(396, 22)
        Me.lbXx_mostokgcod.UseMnemonic = False
        Me.lbPmc_mostokgcod.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_mostokgcod.Location = New System.Drawing.Point(17, 33)
        Me.lbPmc_mostokgcod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_mostokgcod.Name = "lbPmc_mostokgcod"
        Me.lbPmc_mostokgcod.Size = New System.Drawing.Size(43, 13)
        Me.lbPmc_mostokgcod.Text = "Articolo"
        Me.lbPmc_mostokgcod.UseMnemonic = False
        Me.edPmc_mostokgcod.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_mostokgcod.EditValue = ""
        Me.edPmc_mostokgcod.Location = New System.Drawing.Point(84, 27)
        Me.edPmc_mostokgcod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_mostokgcod.Name = "edPmc_mostokgcod"
        Me.edPmc_mostokgcod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_mostokgcod.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_mostokgcod.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_mostokgcod.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_mostokgcod.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_mostokgcod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edPmc_mostokgcod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_mostokgcod.Properties.MaxLength = 65536
        Me.edPmc_mostokgcod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_mostokgcod.Size = New System.Drawing.Size(117, 20)
        Me.fmRaspi.AllowDrop = True
        Me.fmRaspi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmRaspi.Appearance.Options.UseBackColor = True
        Me.fmRaspi.Controls.Add(Me.lbPmc_graspicausale)
        Me.fmRaspi.Controls.Add(Me.edPmc_graspicausale)
        Me.fmRaspi.Controls.Add(Me.lbXx_graspicausale)
        Me.fmRaspi.Controls.Add(Me.lbXx_graspicod)
        Me.fmRaspi.Controls.Add(Me.lbPmc_graspicod)
        Me.fmRaspi.Controls.Add(Me.edPmc_graspicod)
        Me.fmRaspi.Controls.Add(Me.lbPmc_graspigiorni)
        Me.fmRaspi.Controls.Add(Me.edPmc_graspigiorni)
        Me.fmRaspi.Controls.Add(Me.lbPmc_graspiperc)
        Me.fmRaspi.Controls.Add(Me.edPmc_graspiperc)
        Me.fmRaspi.Location = New System.Drawing.Point(9, 165)
        Me.fmRaspi.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.fmRaspi.Name = "fmRaspi"
        Me.fmRaspi.Size = New System.Drawing.Size(674, 113)
        Me.fmRaspi.Text = "RASPI"
        Me.lbPmc_graspicausale.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_graspicausale.Location = New System.Drawing.Point(9, 61)
        Me.lbPmc_graspicausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
    End Sub

End Class

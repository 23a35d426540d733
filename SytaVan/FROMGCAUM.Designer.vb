Partial Class FROMGCAUM
    Inherits FRMMGCAUM

    Public WithEvents fm15Gradi As SytaVan.NTSGroupBox
    Public WithEvents lbTb_hhstmcr As SytaVan.NTSLabel
    Public WithEvents lbTb_hhstspum As SytaVan.NTSLabel
    Public WithEvents lbTb_hhstfriz As SytaVan.NTSLabel
    Public WithEvents cbTb_hhstmcr As SytaVan.NTSComboBox
    Public WithEvents cbTb_hhstspum As SytaVan.NTSComboBox
    Public WithEvents cbTb_hhstfriz As SytaVan.NTSComboBox
    Public WithEvents ckTb_hhstmaf As SytaVan.NTSCheckBox
    Public WithEvents ckTb_hhstvinif As SytaVan.NTSCheckBox

    Public Overrides Sub InitializeComponent()
        MyBase.InitializeComponent()
        Me.fm15Gradi = New SytaVan.NTSGroupBox
        Me.lbTb_hhstmcr = New SytaVan.NTSLabel
        Me.lbTb_hhstspum = New SytaVan.NTSLabel
        Me.lbTb_hhstfriz = New SytaVan.NTSLabel
        Me.cbTb_hhstmcr = New SytaVan.NTSComboBox
        Me.cbTb_hhstspum = New SytaVan.NTSComboBox
        Me.cbTb_hhstfriz = New SytaVan.NTSComboBox
        Me.ckTb_hhstmaf = New SytaVan.NTSCheckBox
        Me.ckTb_hhstvinif = New SytaVan.NTSCheckBox
        CType(Me.fm15Gradi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fm15Gradi.SuspendLayout()
        CType(Me.ckTb_hhstvinif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckTb_hhstmaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTb_hhstfriz.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTb_hhstmcr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTb_hhstspum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'FROMGCAUM
        '
        Me.ClientSize = New System.Drawing.Size(675, 440)
        '
        'fm15Gradi
        '
        Me.fm15Gradi.AllowDrop = True
        Me.fm15Gradi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fm15Gradi.Appearance.Options.UseBackColor = True
        Me.fm15Gradi.Controls.Add(Me.ckTb_hhstmaf)
        Me.fm15Gradi.Controls.Add(Me.cbTb_hhstfriz)
        Me.fm15Gradi.Controls.Add(Me.cbTb_hhstmcr)
        Me.fm15Gradi.Controls.Add(Me.cbTb_hhstspum)
        Me.fm15Gradi.Controls.Add(Me.lbTb_hhstfriz)
        Me.fm15Gradi.Controls.Add(Me.lbTb_hhstmcr)
        Me.fm15Gradi.Controls.Add(Me.lbTb_hhstspum)
        Me.fm15Gradi.Controls.Add(Me.ckTb_hhstvinif)
        Me.fm15Gradi.Cursor = System.Windows.Forms.Cursors.Default
        Me.fm15Gradi.Location = New System.Drawing.Point(8, 305)
        Me.fm15Gradi.Name = "fm15Gradi"
        Me.fm15Gradi.ShowCaption = True
        Me.fm15Gradi.Text = "15 Gradi"
        Me.fm15Gradi.Size = New System.Drawing.Size(658, 100)
        Me.fm15Gradi.TabIndex = 14
        '
        'lbTb_hhstfriz
        '
        Me.lbTb_hhstfriz.AutoSize = True
        Me.lbTb_hhstfriz.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_hhstfriz.Location = New System.Drawing.Point(8, 25)
        Me.lbTb_hhstfriz.Name = "lbTb_hhstfriz"
        Me.lbTb_hhstfriz.NTSDbField = ""
        Me.lbTb_hhstfriz.Size = New System.Drawing.Size(66, 20)
        Me.lbTb_hhstfriz.TabIndex = 12
        Me.lbTb_hhstfriz.Text = "Reg. vini frizzanti"
        Me.lbTb_hhstfriz.UseMnemonic = False
        '
        'cbTb_hhstfriz
        '
        Me.cbTb_hhstfriz.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTb_hhstfriz.DataSource = Nothing
        Me.cbTb_hhstfriz.DisplayMember = ""
        Me.cbTb_hhstfriz.Location = New System.Drawing.Point(110, 23)
        Me.cbTb_hhstfriz.Name = "cbTb_hhstfriz"
        Me.cbTb_hhstfriz.NTSDbField = ""
        Me.cbTb_hhstfriz.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.cbTb_hhstfriz.Properties.Appearance.Options.UseBackColor = True
        Me.cbTb_hhstfriz.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTb_hhstfriz.Properties.DropDownRows = 30
        Me.cbTb_hhstfriz.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTb_hhstfriz.SelectedValue = ""
        Me.cbTb_hhstfriz.Size = New System.Drawing.Size(150, 20)
        Me.cbTb_hhstfriz.TabIndex = 16
        Me.cbTb_hhstfriz.ValueMember = ""
        '
        'lbTb_hhstmcr
        '
        Me.lbTb_hhstmcr.AutoSize = True
        Me.lbTb_hhstmcr.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_hhstmcr.Location = New System.Drawing.Point(8, 50)
        Me.lbTb_hhstmcr.Name = "lbTb_hhstmcr"
        Me.lbTb_hhstmcr.NTSDbField = ""
        Me.lbTb_hhstmcr.Size = New System.Drawing.Size(66, 20)
        Me.lbTb_hhstmcr.TabIndex = 12
        Me.lbTb_hhstmcr.Text = "Reg. MCR"
        Me.lbTb_hhstmcr.UseMnemonic = False
        '
        'cbTb_hhstmcr
        '
        Me.cbTb_hhstmcr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTb_hhstmcr.DataSource = Nothing
        Me.cbTb_hhstmcr.DisplayMember = ""
        Me.cbTb_hhstmcr.Location = New System.Drawing.Point(110, 48)
        Me.cbTb_hhstmcr.Name = "cbTb_hhstmcr"
        Me.cbTb_hhstmcr.NTSDbField = ""
        Me.cbTb_hhstmcr.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.cbTb_hhstmcr.Properties.Appearance.Options.UseBackColor = True
        Me.cbTb_hhstmcr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTb_hhstmcr.Properties.DropDownRows = 30
        Me.cbTb_hhstmcr.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTb_hhstmcr.SelectedValue = ""
        Me.cbTb_hhstmcr.Size = New System.Drawing.Size(150, 20)
        Me.cbTb_hhstmcr.TabIndex = 16
        Me.cbTb_hhstmcr.ValueMember = ""
        '
        'lbTb_hhstspum
        '
        Me.lbTb_hhstspum.AutoSize = True
        Me.lbTb_hhstspum.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_hhstspum.Location = New System.Drawing.Point(350, 25)
        Me.lbTb_hhstspum.Name = "lbTb_hhstspum"
        Me.lbTb_hhstspum.NTSDbField = ""
        Me.lbTb_hhstspum.Size = New System.Drawing.Size(66, 13)
        Me.lbTb_hhstspum.TabIndex = 12
        Me.lbTb_hhstspum.Text = "Reg. vini spumanti"
        Me.lbTb_hhstspum.UseMnemonic = False
        '
        'cbTb_hhstspum
        '
        Me.cbTb_hhstspum.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTb_hhstspum.DataSource = Nothing
        Me.cbTb_hhstspum.DisplayMember = ""
        Me.cbTb_hhstspum.Location = New System.Drawing.Point(450, 23)
        Me.cbTb_hhstspum.Name = "cbTb_hhstspum"
        Me.cbTb_hhstspum.NTSDbField = ""
        Me.cbTb_hhstspum.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.cbTb_hhstspum.Properties.Appearance.Options.UseBackColor = True
        Me.cbTb_hhstspum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTb_hhstspum.Properties.DropDownRows = 30
        Me.cbTb_hhstspum.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTb_hhstspum.SelectedValue = ""
        Me.cbTb_hhstspum.Size = New System.Drawing.Size(150, 20)
        Me.cbTb_hhstspum.TabIndex = 16
        Me.cbTb_hhstspum.ValueMember = ""
        '
        'ckTb_hhstmaf
        '
        Me.ckTb_hhstmaf.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.ckTb_hhstmaf.Location = New System.Drawing.Point(8, 73)
        Me.ckTb_hhstmaf.Name = "ckTb_hhstmaf"
        Me.ckTb_hhstmaf.NTSCheckValue = "S"
        Me.ckTb_hhstmaf.NTSUnCheckValue = "N"
        Me.ckTb_hhstmaf.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckTb_hhstmaf.Properties.Appearance.Options.UseBackColor = True
        Me.ckTb_hhstmaf.Properties.Caption = "&Stampa su Registro MAF"
        Me.ckTb_hhstmaf.Size = New System.Drawing.Size(160, 19)
        Me.ckTb_hhstmaf.TabIndex = 2
        '
        'ckTb_hhstvinif
        '
        Me.ckTb_hhstvinif.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.ckTb_hhstvinif.Location = New System.Drawing.Point(350, 73)
        Me.ckTb_hhstvinif.Name = "ckTb_hhstvinif"
        Me.ckTb_hhstvinif.NTSCheckValue = "S"
        Me.ckTb_hhstvinif.NTSUnCheckValue = "N"
        Me.ckTb_hhstvinif.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckTb_hhstvinif.Properties.Appearance.Options.UseBackColor = True
        Me.ckTb_hhstvinif.Properties.Caption = "Stampa su Registro &Vinificazione"
        Me.ckTb_hhstvinif.Size = New System.Drawing.Size(200, 19)
        Me.ckTb_hhstvinif.TabIndex = 2
        '
        'pnCaum
        '
        Me.pnCaum.Controls.Add(Me.fm15Gradi)
        CType(Me.cbTb_hhstspum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTb_hhstmcr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTb_hhstfriz.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckTb_hhstmaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckTb_hhstvinif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fm15Gradi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fm15Gradi.ResumeLayout(False)
        Me.fm15Gradi.PerformLayout()

    End Sub

End Class

Partial Class FRM15HHAL
    Inherits SytaVan.FRM__CHIL

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    Private Sub InitializeComponentPart3()
        Me.edTb_alvs6.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alvs6.EditValue = "0"
        Me.edTb_alvs6.Location = New System.Drawing.Point(143, 164)
        Me.edTb_alvs6.Name = "edTb_alvs6"
        Me.edTb_alvs6.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alvs6.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alvs6.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alvs6.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alvs6.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alvs6.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alvs6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alvs6.Properties.MaxLength = 65536
        Me.edTb_alvs6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alvs6.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alvs5
        '
        Me.edTb_alvs5.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alvs5.EditValue = "0"
        Me.edTb_alvs5.Location = New System.Drawing.Point(143, 138)
        Me.edTb_alvs5.Name = "edTb_alvs5"
        Me.edTb_alvs5.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alvs5.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alvs5.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alvs5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alvs5.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alvs5.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alvs5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alvs5.Properties.MaxLength = 65536
        Me.edTb_alvs5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alvs5.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alvs4
        '
        Me.edTb_alvs4.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alvs4.EditValue = "0"
        Me.edTb_alvs4.Location = New System.Drawing.Point(143, 112)
        Me.edTb_alvs4.Name = "edTb_alvs4"
        Me.edTb_alvs4.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alvs4.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alvs4.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alvs4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alvs4.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alvs4.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alvs4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alvs4.Properties.MaxLength = 65536
        Me.edTb_alvs4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alvs4.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alvs3
        '
        Me.edTb_alvs3.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alvs3.EditValue = "0"
        Me.edTb_alvs3.Location = New System.Drawing.Point(143, 86)
        Me.edTb_alvs3.Name = "edTb_alvs3"
        Me.edTb_alvs3.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alvs3.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alvs3.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alvs3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alvs3.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alvs3.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alvs3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alvs3.Properties.MaxLength = 65536
        Me.edTb_alvs3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alvs3.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alvs2
        '
        Me.edTb_alvs2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alvs2.EditValue = "0"
        Me.edTb_alvs2.Location = New System.Drawing.Point(143, 60)
        Me.edTb_alvs2.Name = "edTb_alvs2"
        Me.edTb_alvs2.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alvs2.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alvs2.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alvs2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alvs2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alvs2.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alvs2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alvs2.Properties.MaxLength = 65536
        Me.edTb_alvs2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alvs2.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alvs1
        '
        Me.edTb_alvs1.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alvs1.EditValue = "0"
        Me.edTb_alvs1.Location = New System.Drawing.Point(143, 34)
        Me.edTb_alvs1.Name = "edTb_alvs1"
        Me.edTb_alvs1.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alvs1.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alvs1.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alvs1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alvs1.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alvs1.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alvs1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alvs1.Properties.MaxLength = 65536
        Me.edTb_alvs1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alvs1.Size = New System.Drawing.Size(71, 20)
        '
        'lbTb_alvs16
        '
        Me.lbTb_alvs16.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs16.Location = New System.Drawing.Point(329, 219)
        Me.lbTb_alvs16.Name = "lbTb_alvs16"
        Me.lbTb_alvs16.Size = New System.Drawing.Size(109, 13)
        Me.lbTb_alvs16.Text = "(R) Da 15 a 22% vol."
        Me.lbTb_alvs16.UseMnemonic = False
        '
        'lbTb_alvs15
        '
        Me.lbTb_alvs15.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs15.Location = New System.Drawing.Point(329, 193)
        Me.lbTb_alvs15.Name = "lbTb_alvs15"
        Me.lbTb_alvs15.Size = New System.Drawing.Size(104, 13)
        Me.lbTb_alvs15.Text = "(Q) Da 6 a 15% vol."
        Me.lbTb_alvs15.UseMnemonic = False
        '
        'lbTb_alvs14
        '
        Me.lbTb_alvs14.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs14.Location = New System.Drawing.Point(329, 167)
        Me.lbTb_alvs14.Name = "lbTb_alvs14"
        Me.lbTb_alvs14.Size = New System.Drawing.Size(106, 13)
        Me.lbTb_alvs14.Text = "(P) Da 7 a 8,5% vol."
        Me.lbTb_alvs14.UseMnemonic = False
        '
        'lbTb_alvs13
        '
        Me.lbTb_alvs13.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs13.Location = New System.Drawing.Point(329, 141)
        Me.lbTb_alvs13.Name = "lbTb_alvs13"
        Me.lbTb_alvs13.Size = New System.Drawing.Size(108, 13)
        Me.lbTb_alvs13.Text = "(O) Da 4,5 a 7% vol."
        Me.lbTb_alvs13.UseMnemonic = False
        '
        'lbTb_alvs12
        '
        Me.lbTb_alvs12.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs12.Location = New System.Drawing.Point(329, 115)
        Me.lbTb_alvs12.Name = "lbTb_alvs12"
        Me.lbTb_alvs12.Size = New System.Drawing.Size(123, 13)
        Me.lbTb_alvs12.Text = "(N) Da 2,25 a 4,5% vol."
        Me.lbTb_alvs12.UseMnemonic = False
        '
        'lbTb_alvs11
        '
        Me.lbTb_alvs11.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs11.Location = New System.Drawing.Point(329, 89)
        Me.lbTb_alvs11.Name = "lbTb_alvs11"
        Me.lbTb_alvs11.Size = New System.Drawing.Size(114, 13)
        Me.lbTb_alvs11.Text = "(M) Da 0 a 2,25% vol."
        Me.lbTb_alvs11.UseMnemonic = False
        '
        'lbTb_alvs10
        '
        Me.lbTb_alvs10.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs10.Location = New System.Drawing.Point(329, 63)
        Me.lbTb_alvs10.Name = "lbTb_alvs10"
        Me.lbTb_alvs10.Size = New System.Drawing.Size(115, 13)
        Me.lbTb_alvs10.Text = "(L) Da 5,5 a 8,5% vol."
        Me.lbTb_alvs10.UseMnemonic = False
        '
        'lbTb_alvs5
        '
        Me.lbTb_alvs5.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs5.Location = New System.Drawing.Point(9, 141)
        Me.lbTb_alvs5.Name = "lbTb_alvs5"
        Me.lbTb_alvs5.Size = New System.Drawing.Size(106, 13)
        Me.lbTb_alvs5.Text = "(E) Da 5,5 a 8% vol."
        Me.lbTb_alvs5.UseMnemonic = False
        '
        'lbTb_alvs9
        '
        Me.lbTb_alvs9.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs9.Location = New System.Drawing.Point(329, 37)
        Me.lbTb_alvs9.Name = "lbTb_alvs9"
        Me.lbTb_alvs9.Size = New System.Drawing.Size(104, 13)
        Me.lbTb_alvs9.Text = "(I) Da 4 a 5,5% vol."
        Me.lbTb_alvs9.UseMnemonic = False
        '
        'lbTb_alvs8
        '
        Me.lbTb_alvs8.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs8.Location = New System.Drawing.Point(9, 219)
        Me.lbTb_alvs8.Name = "lbTb_alvs8"
        Me.lbTb_alvs8.Size = New System.Drawing.Size(107, 13)
        Me.lbTb_alvs8.Text = "(H) Da 1,2 a 4% vol."
        Me.lbTb_alvs8.UseMnemonic = False
        '
        'lbTb_alvs7
        '
        Me.lbTb_alvs7.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs7.Location = New System.Drawing.Point(9, 193)
        Me.lbTb_alvs7.Name = "lbTb_alvs7"
        Me.lbTb_alvs7.Size = New System.Drawing.Size(127, 13)
        Me.lbTb_alvs7.Text = "(G) Inferiore a 5,5% vol."
        Me.lbTb_alvs7.UseMnemonic = False
        '
        'lbTb_alvs6
        '
        Me.lbTb_alvs6.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs6.Location = New System.Drawing.Point(9, 167)
        Me.lbTb_alvs6.Name = "lbTb_alvs6"
        Me.lbTb_alvs6.Size = New System.Drawing.Size(116, 13)
        Me.lbTb_alvs6.Text = "(F) Inferiore a 6% vol."
        Me.lbTb_alvs6.UseMnemonic = False
        '
        'lbTb_alvs4
        '
        Me.lbTb_alvs4.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs4.Location = New System.Drawing.Point(9, 115)
        Me.lbTb_alvs4.Name = "lbTb_alvs4"
        Me.lbTb_alvs4.Size = New System.Drawing.Size(117, 13)
        Me.lbTb_alvs4.Text = "(D) Da 2,8 a 5,5% vol."
        Me.lbTb_alvs4.UseMnemonic = False
        '
        'lbTb_alvs3
        '
        Me.lbTb_alvs3.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs3.Location = New System.Drawing.Point(9, 89)
        Me.lbTb_alvs3.Name = "lbTb_alvs3"
        Me.lbTb_alvs3.Size = New System.Drawing.Size(117, 13)
        Me.lbTb_alvs3.Text = "(C) Da 1,2 a 2,8% vol."
        Me.lbTb_alvs3.UseMnemonic = False
        '
        'lbTb_alvs2
        '
        Me.lbTb_alvs2.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs2.Location = New System.Drawing.Point(9, 63)
        Me.lbTb_alvs2.Name = "lbTb_alvs2"
        Me.lbTb_alvs2.Size = New System.Drawing.Size(106, 13)
        Me.lbTb_alvs2.Text = "(B) Da 1,2 a 6% vol."
        Me.lbTb_alvs2.UseMnemonic = False
        '
        'lbTb_alvs1
        '
        Me.lbTb_alvs1.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs1.Location = New System.Drawing.Point(9, 37)
        Me.lbTb_alvs1.Name = "lbTb_alvs1"
        Me.lbTb_alvs1.Size = New System.Drawing.Size(105, 13)
        Me.lbTb_alvs1.Text = "(A) Fino a 8,5% vol."
        Me.lbTb_alvs1.UseMnemonic = False
        '
        'NtsPanel1
        '
        Me.NtsPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel1.Appearance.Options.UseBackColor = True
        Me.NtsPanel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel1.Controls.Add(Me.edTb_alvs)
        Me.NtsPanel1.Controls.Add(Me.lbTb_alvs)
        Me.NtsPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.NtsPanel1.Location = New System.Drawing.Point(0, 0)
        Me.NtsPanel1.Name = "NtsPanel1"
        Me.NtsPanel1.Size = New System.Drawing.Size(638, 39)
        '
        'edTb_alvs
        '
        Me.edTb_alvs.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alvs.EditValue = "0"
        Me.edTb_alvs.Location = New System.Drawing.Point(143, 6)
        Me.edTb_alvs.Name = "edTb_alvs"
        Me.edTb_alvs.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alvs.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alvs.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alvs.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alvs.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alvs.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alvs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alvs.Properties.MaxLength = 65536
        Me.edTb_alvs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alvs.Size = New System.Drawing.Size(71, 20)
        '
        'lbTb_alvs
        '
        Me.lbTb_alvs.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alvs.Location = New System.Drawing.Point(11, 9)
        Me.lbTb_alvs.Name = "lbTb_alvs"
        Me.lbTb_alvs.Size = New System.Drawing.Size(87, 13)
        Me.lbTb_alvs.Text = "Aliquota normale"
        Me.lbTb_alvs.UseMnemonic = False
        '
        'NtsTabPage3
        '
        Me.NtsTabPage3.AllowDrop = True
        Me.NtsTabPage3.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.NtsTabPage3.Appearance.Header.Options.UseFont = True
        Me.NtsTabPage3.Controls.Add(Me.NtsGroupBox2)
        Me.NtsTabPage3.Controls.Add(Me.NtsPanel2)
        Me.NtsTabPage3.Enable = True
        Me.NtsTabPage3.Name = "NtsTabPage3"
        Me.NtsTabPage3.Size = New System.Drawing.Size(638, 301)
        Me.NtsTabPage3.Text = "&3 - Alcool"
        '
        'NtsGroupBox2
        '
        Me.NtsGroupBox2.AllowDrop = True
        Me.NtsGroupBox2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsGroupBox2.Appearance.Options.UseBackColor = True
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet16)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet15)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet14)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet13)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet12)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet11)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet10)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet9)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet8)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet7)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet6)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet5)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet4)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet3)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet2)
        Me.NtsGroupBox2.Controls.Add(Me.edTb_alet1)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet16)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet15)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet14)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet13)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet12)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet11)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet10)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet5)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet9)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet8)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet7)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet6)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet4)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet3)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet2)
        Me.NtsGroupBox2.Controls.Add(Me.lbTb_alet1)
        Me.NtsGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NtsGroupBox2.Location = New System.Drawing.Point(0, 39)
        Me.NtsGroupBox2.Name = "NtsGroupBox2"
        Me.NtsGroupBox2.Size = New System.Drawing.Size(638, 262)
        Me.NtsGroupBox2.Text = "ALIQUOTE RIDOTTE"
        '
        'edTb_alet16
        '
        Me.edTb_alet16.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet16.EditValue = "0"
        Me.edTb_alet16.Location = New System.Drawing.Point(474, 216)
        Me.edTb_alet16.Name = "edTb_alet16"
        Me.edTb_alet16.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet16.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet16.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet16.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet16.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet16.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet16.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet16.Properties.MaxLength = 65536
        Me.edTb_alet16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet16.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet15
        '
        Me.edTb_alet15.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet15.EditValue = "0"
        Me.edTb_alet15.Location = New System.Drawing.Point(474, 190)
        Me.edTb_alet15.Name = "edTb_alet15"
        Me.edTb_alet15.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet15.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet15.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet15.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet15.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet15.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet15.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet15.Properties.MaxLength = 65536
        Me.edTb_alet15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet15.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet14
        '
        Me.edTb_alet14.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet14.EditValue = "0"
        Me.edTb_alet14.Location = New System.Drawing.Point(474, 164)
        Me.edTb_alet14.Name = "edTb_alet14"
        Me.edTb_alet14.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet14.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet14.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet14.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet14.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet14.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet14.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet14.Properties.MaxLength = 65536
        Me.edTb_alet14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet14.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet13
        '
        Me.edTb_alet13.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet13.EditValue = "0"
        Me.edTb_alet13.Location = New System.Drawing.Point(474, 138)
        Me.edTb_alet13.Name = "edTb_alet13"
        Me.edTb_alet13.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet13.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet13.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet13.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet13.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet13.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet13.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet13.Properties.MaxLength = 65536
        Me.edTb_alet13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet13.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet12
        '
        Me.edTb_alet12.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet12.EditValue = "0"
        Me.edTb_alet12.Location = New System.Drawing.Point(474, 112)
        Me.edTb_alet12.Name = "edTb_alet12"
        Me.edTb_alet12.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet12.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet12.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet12.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet12.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet12.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet12.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet12.Properties.MaxLength = 65536
        Me.edTb_alet12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet12.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet11
        '
        Me.edTb_alet11.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet11.EditValue = "0"
        Me.edTb_alet11.Location = New System.Drawing.Point(474, 86)
        Me.edTb_alet11.Name = "edTb_alet11"
        Me.edTb_alet11.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet11.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet11.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet11.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet11.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet11.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet11.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet11.Properties.MaxLength = 65536
        Me.edTb_alet11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet11.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet10
        '
        Me.edTb_alet10.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet10.EditValue = "0"
        Me.edTb_alet10.Location = New System.Drawing.Point(474, 60)
        Me.edTb_alet10.Name = "edTb_alet10"
        Me.edTb_alet10.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet10.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet10.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet10.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet10.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet10.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet10.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet10.Properties.MaxLength = 65536
        Me.edTb_alet10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet10.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet9
        '
        Me.edTb_alet9.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet9.EditValue = "0"
        Me.edTb_alet9.Location = New System.Drawing.Point(474, 34)
        Me.edTb_alet9.Name = "edTb_alet9"
        Me.edTb_alet9.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet9.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet9.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet9.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet9.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet9.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet9.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet9.Properties.MaxLength = 65536
        Me.edTb_alet9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet9.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet8
        '
        Me.edTb_alet8.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet8.EditValue = "0"
        Me.edTb_alet8.Location = New System.Drawing.Point(143, 216)
        Me.edTb_alet8.Name = "edTb_alet8"
        Me.edTb_alet8.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet8.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet8.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet8.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet8.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet8.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet8.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet8.Properties.MaxLength = 65536
        Me.edTb_alet8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet8.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet7
        '
        Me.edTb_alet7.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet7.EditValue = "0"
        Me.edTb_alet7.Location = New System.Drawing.Point(143, 190)
        Me.edTb_alet7.Name = "edTb_alet7"
        Me.edTb_alet7.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet7.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet7.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet7.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet7.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet7.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet7.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet7.Properties.MaxLength = 65536
        Me.edTb_alet7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet7.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet6
        '
        Me.edTb_alet6.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet6.EditValue = "0"
        Me.edTb_alet6.Location = New System.Drawing.Point(143, 164)
        Me.edTb_alet6.Name = "edTb_alet6"
        Me.edTb_alet6.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet6.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet6.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet6.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet6.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet6.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet6.Properties.MaxLength = 65536
        Me.edTb_alet6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet6.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet5
        '
        Me.edTb_alet5.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet5.EditValue = "0"
        Me.edTb_alet5.Location = New System.Drawing.Point(143, 138)
        Me.edTb_alet5.Name = "edTb_alet5"
        Me.edTb_alet5.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet5.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet5.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet5.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet5.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet5.Properties.MaxLength = 65536
        Me.edTb_alet5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet5.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet4
        '
        Me.edTb_alet4.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet4.EditValue = "0"
        Me.edTb_alet4.Location = New System.Drawing.Point(143, 112)
        Me.edTb_alet4.Name = "edTb_alet4"
        Me.edTb_alet4.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet4.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet4.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet4.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet4.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet4.Properties.MaxLength = 65536
        Me.edTb_alet4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet4.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet3
        '
        Me.edTb_alet3.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet3.EditValue = "0"
        Me.edTb_alet3.Location = New System.Drawing.Point(143, 86)
        Me.edTb_alet3.Name = "edTb_alet3"
        Me.edTb_alet3.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet3.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet3.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet3.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet3.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet3.Properties.MaxLength = 65536
        Me.edTb_alet3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet3.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet2
        '
        Me.edTb_alet2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet2.EditValue = "0"
        Me.edTb_alet2.Location = New System.Drawing.Point(143, 60)
        Me.edTb_alet2.Name = "edTb_alet2"
        Me.edTb_alet2.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_alet2.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alet2.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alet2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alet2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alet2.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alet2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alet2.Properties.MaxLength = 65536
        Me.edTb_alet2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alet2.Size = New System.Drawing.Size(71, 20)
        '
        'edTb_alet1
        '
        Me.edTb_alet1.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_alet1.EditValue = "0"
        Me.edTb_alet1.Location = New System.Drawing.Point(143, 34)
        Me.edTb_alet1.Name = "edTb_alet1"
    End Sub

End Class

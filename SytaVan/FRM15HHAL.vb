Partial Class FRM15HHAL
  Inherits FRM__CHIL

  Private Sub InitializeComponentPart4()
    CType(Me.edTb_alet1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alet1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alet1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alet1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alet1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alet1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alet1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alet1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alet1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alet1.Size = New System.Drawing.Size(71, 20)
    '
    'lbTb_alet16
    '
    Me.lbTb_alet16.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet16.Location = New System.Drawing.Point(329, 219)
    Me.lbTb_alet16.Name = "lbTb_alet16"
    Me.lbTb_alet16.Size = New System.Drawing.Size(109, 13)
    Me.lbTb_alet16.Text = "(R) Da 15 a 22% vol."
    Me.lbTb_alet16.UseMnemonic = False
    '
    'lbTb_alet15
    '
    Me.lbTb_alet15.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet15.Location = New System.Drawing.Point(329, 193)
    Me.lbTb_alet15.Name = "lbTb_alet15"
    Me.lbTb_alet15.Size = New System.Drawing.Size(104, 13)
    Me.lbTb_alet15.Text = "(Q) Da 6 a 15% vol."
    Me.lbTb_alet15.UseMnemonic = False
    '
    'lbTb_alet14
    '
    Me.lbTb_alet14.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet14.Location = New System.Drawing.Point(329, 167)
    Me.lbTb_alet14.Name = "lbTb_alet14"
    Me.lbTb_alet14.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alet14.Text = "(P) Da 7 a 8,5% vol."
    Me.lbTb_alet14.UseMnemonic = False
    '
    'lbTb_alet13
    '
    Me.lbTb_alet13.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet13.Location = New System.Drawing.Point(329, 141)
    Me.lbTb_alet13.Name = "lbTb_alet13"
    Me.lbTb_alet13.Size = New System.Drawing.Size(108, 13)
    Me.lbTb_alet13.Text = "(O) Da 4,5 a 7% vol."
    Me.lbTb_alet13.UseMnemonic = False
    '
    'lbTb_alet12
    '
    Me.lbTb_alet12.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet12.Location = New System.Drawing.Point(329, 115)
    Me.lbTb_alet12.Name = "lbTb_alet12"
    Me.lbTb_alet12.Size = New System.Drawing.Size(123, 13)
    Me.lbTb_alet12.Text = "(N) Da 2,25 a 4,5% vol."
    Me.lbTb_alet12.UseMnemonic = False
    '
    'lbTb_alet11
    '
    Me.lbTb_alet11.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet11.Location = New System.Drawing.Point(329, 89)
    Me.lbTb_alet11.Name = "lbTb_alet11"
    Me.lbTb_alet11.Size = New System.Drawing.Size(114, 13)
    Me.lbTb_alet11.Text = "(M) Da 0 a 2,25% vol."
    Me.lbTb_alet11.UseMnemonic = False
    '
    'lbTb_alet10
    '
    Me.lbTb_alet10.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet10.Location = New System.Drawing.Point(329, 63)
    Me.lbTb_alet10.Name = "lbTb_alet10"
    Me.lbTb_alet10.Size = New System.Drawing.Size(115, 13)
    Me.lbTb_alet10.Text = "(L) Da 5,5 a 8,5% vol."
    Me.lbTb_alet10.UseMnemonic = False
    '
    'lbTb_alet5
    '
    Me.lbTb_alet5.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet5.Location = New System.Drawing.Point(9, 141)
    Me.lbTb_alet5.Name = "lbTb_alet5"
    Me.lbTb_alet5.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alet5.Text = "(E) Da 5,5 a 8% vol."
    Me.lbTb_alet5.UseMnemonic = False
    '
    'lbTb_alet9
    '
    Me.lbTb_alet9.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet9.Location = New System.Drawing.Point(329, 37)
    Me.lbTb_alet9.Name = "lbTb_alet9"
    Me.lbTb_alet9.Size = New System.Drawing.Size(104, 13)
    Me.lbTb_alet9.Text = "(I) Da 4 a 5,5% vol."
    Me.lbTb_alet9.UseMnemonic = False
    '
    'lbTb_alet8
    '
    Me.lbTb_alet8.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet8.Location = New System.Drawing.Point(9, 219)
    Me.lbTb_alet8.Name = "lbTb_alet8"
    Me.lbTb_alet8.Size = New System.Drawing.Size(107, 13)
    Me.lbTb_alet8.Text = "(H) Da 1,2 a 4% vol."
    Me.lbTb_alet8.UseMnemonic = False
    '
    'lbTb_alet7
    '
    Me.lbTb_alet7.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet7.Location = New System.Drawing.Point(9, 193)
    Me.lbTb_alet7.Name = "lbTb_alet7"
    Me.lbTb_alet7.Size = New System.Drawing.Size(127, 13)
    Me.lbTb_alet7.Text = "(G) Inferiore a 5,5% vol."
    Me.lbTb_alet7.UseMnemonic = False
    '
    'lbTb_alet6
    '
    Me.lbTb_alet6.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet6.Location = New System.Drawing.Point(9, 167)
    Me.lbTb_alet6.Name = "lbTb_alet6"
    Me.lbTb_alet6.Size = New System.Drawing.Size(116, 13)
    Me.lbTb_alet6.Text = "(F) Inferiore a 6% vol."
    Me.lbTb_alet6.UseMnemonic = False
    '
    'lbTb_alet4
    '
    Me.lbTb_alet4.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet4.Location = New System.Drawing.Point(9, 115)
    Me.lbTb_alet4.Name = "lbTb_alet4"
    Me.lbTb_alet4.Size = New System.Drawing.Size(117, 13)
    Me.lbTb_alet4.Text = "(D) Da 2,8 a 5,5% vol."
    Me.lbTb_alet4.UseMnemonic = False
    '
    'lbTb_alet3
    '
    Me.lbTb_alet3.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet3.Location = New System.Drawing.Point(9, 89)
    Me.lbTb_alet3.Name = "lbTb_alet3"
    Me.lbTb_alet3.Size = New System.Drawing.Size(117, 13)
    Me.lbTb_alet3.Text = "(C) Da 1,2 a 2,8% vol."
    Me.lbTb_alet3.UseMnemonic = False
    '
    'lbTb_alet2
    '
    Me.lbTb_alet2.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet2.Location = New System.Drawing.Point(9, 63)
    Me.lbTb_alet2.Name = "lbTb_alet2"
    Me.lbTb_alet2.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alet2.Text = "(B) Da 1,2 a 6% vol."
    Me.lbTb_alet2.UseMnemonic = False
    '
    'lbTb_alet1
    '
    Me.lbTb_alet1.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet1.Location = New System.Drawing.Point(9, 37)
    Me.lbTb_alet1.Name = "lbTb_alet1"
    Me.lbTb_alet1.Size = New System.Drawing.Size(105, 13)
    Me.lbTb_alet1.Text = "(A) Fino a 8,5% vol."
    Me.lbTb_alet1.UseMnemonic = False
    '
    'NtsPanel2
    '
    Me.NtsPanel2.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.NtsPanel2.Appearance.Options.UseBackColor = True
    Me.NtsPanel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.NtsPanel2.Controls.Add(Me.edTb_alet)
    Me.NtsPanel2.Controls.Add(Me.lbTb_alet)
    Me.NtsPanel2.Dock = System.Windows.Forms.DockStyle.Top
    Me.NtsPanel2.Location = New System.Drawing.Point(0, 0)
    Me.NtsPanel2.Name = "NtsPanel2"
    Me.NtsPanel2.Size = New System.Drawing.Size(638, 39)
    '
    'edTb_alet
    '
    Me.edTb_alet.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alet.EditValue = "0"
    Me.edTb_alet.Location = New System.Drawing.Point(143, 6)
    Me.edTb_alet.Name = "edTb_alet"
    CType(Me.edTb_alet.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alet.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alet.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alet.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alet.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alet.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alet.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alet.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alet.Size = New System.Drawing.Size(71, 20)
    '
    'lbTb_alet
    '
    Me.lbTb_alet.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alet.Location = New System.Drawing.Point(11, 9)
    Me.lbTb_alet.Name = "lbTb_alet"
    Me.lbTb_alet.Size = New System.Drawing.Size(87, 13)
    Me.lbTb_alet.Text = "Aliquota normale"
    Me.lbTb_alet.UseMnemonic = False
    '
    'NtsTabPage4
    '
    Me.NtsTabPage4.AllowDrop = True
    Me.NtsTabPage4.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
    Me.NtsTabPage4.Appearance.Header.Options.UseFont = True
    Me.NtsTabPage4.Controls.Add(Me.NtsGroupBox3)
    Me.NtsTabPage4.Controls.Add(Me.NtsPanel3)
    Me.NtsTabPage4.Enable = True
    Me.NtsTabPage4.Name = "NtsTabPage4"
    Me.NtsTabPage4.Size = New System.Drawing.Size(638, 301)
    Me.NtsTabPage4.Text = "&4 - Prodotti intermedi"
    '
    'NtsGroupBox3
    '
    Me.NtsGroupBox3.AllowDrop = True
    Me.NtsGroupBox3.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.NtsGroupBox3.Appearance.Options.UseBackColor = True
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi16)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi15)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi14)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi13)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi12)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi11)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi10)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi9)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi8)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi7)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi6)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi5)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi4)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi3)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi2)
    Me.NtsGroupBox3.Controls.Add(Me.edTb_alpi1)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi16)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi15)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi14)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi13)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi12)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi11)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi10)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi5)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi9)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi8)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi7)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi6)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi4)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi3)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi2)
    Me.NtsGroupBox3.Controls.Add(Me.lbTb_alpi1)
    Me.NtsGroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.NtsGroupBox3.Location = New System.Drawing.Point(0, 39)
    Me.NtsGroupBox3.Name = "NtsGroupBox3"
    Me.NtsGroupBox3.Size = New System.Drawing.Size(638, 262)
    Me.NtsGroupBox3.Text = "ALIQUOTE RIDOTTE"
    '
    'edTb_alpi16
    '
    Me.edTb_alpi16.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi16.EditValue = "0"
    Me.edTb_alpi16.Location = New System.Drawing.Point(474, 216)
    Me.edTb_alpi16.Name = "edTb_alpi16"
    CType(Me.edTb_alpi16.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi16.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi16.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi16.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi16.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi16.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi16.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi16.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi16.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi16.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi15
    '
    Me.edTb_alpi15.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi15.EditValue = "0"
    Me.edTb_alpi15.Location = New System.Drawing.Point(474, 190)
    Me.edTb_alpi15.Name = "edTb_alpi15"
    CType(Me.edTb_alpi15.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi15.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi15.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi15.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi15.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi15.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi15.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi15.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi15.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi15.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi14
    '
    Me.edTb_alpi14.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi14.EditValue = "0"
    Me.edTb_alpi14.Location = New System.Drawing.Point(474, 164)
    Me.edTb_alpi14.Name = "edTb_alpi14"
    CType(Me.edTb_alpi14.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi14.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi14.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi14.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi14.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi14.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi14.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi14.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi14.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi14.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi13
    '
    Me.edTb_alpi13.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi13.EditValue = "0"
    Me.edTb_alpi13.Location = New System.Drawing.Point(474, 138)
    Me.edTb_alpi13.Name = "edTb_alpi13"
    CType(Me.edTb_alpi13.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi13.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi13.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi13.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi13.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi13.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi13.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi13.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi13.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi13.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi12
    '
    Me.edTb_alpi12.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi12.EditValue = "0"
    Me.edTb_alpi12.Location = New System.Drawing.Point(474, 112)
    Me.edTb_alpi12.Name = "edTb_alpi12"
    CType(Me.edTb_alpi12.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi12.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi12.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi12.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi12.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi12.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi12.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi12.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi12.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi12.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi11
    '
    Me.edTb_alpi11.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi11.EditValue = "0"
    Me.edTb_alpi11.Location = New System.Drawing.Point(474, 86)
    Me.edTb_alpi11.Name = "edTb_alpi11"
    CType(Me.edTb_alpi11.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi11.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi11.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi11.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi11.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi11.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi11.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi11.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi11.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi11.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi10
    '
    Me.edTb_alpi10.Cursor = System.Windows.Forms.Cursors.Hand
    Me.edTb_alpi10.EditValue = "0"
    Me.edTb_alpi10.Location = New System.Drawing.Point(474, 60)
    Me.edTb_alpi10.Name = "edTb_alpi10"
    CType(Me.edTb_alpi10.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi10.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi10.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi10.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi10.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi10.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi10.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi10.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi10.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi10.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi9
    '
    Me.edTb_alpi9.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi9.EditValue = "0"
    Me.edTb_alpi9.Location = New System.Drawing.Point(474, 34)
    Me.edTb_alpi9.Name = "edTb_alpi9"
    CType(Me.edTb_alpi9.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi9.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi9.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi9.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi9.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi9.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi9.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi9.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi9.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi9.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi8
    '
    Me.edTb_alpi8.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi8.EditValue = "0"
    Me.edTb_alpi8.Location = New System.Drawing.Point(143, 216)
    Me.edTb_alpi8.Name = "edTb_alpi8"
    CType(Me.edTb_alpi8.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi8.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi8.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi8.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi8.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi8.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi8.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi8.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi8.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi8.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi7
    '
    Me.edTb_alpi7.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi7.EditValue = "0"
    Me.edTb_alpi7.Location = New System.Drawing.Point(143, 190)
    Me.edTb_alpi7.Name = "edTb_alpi7"
    CType(Me.edTb_alpi7.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi7.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi7.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi7.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi7.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi7.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi7.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi7.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi7.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi7.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi6
    '
    Me.edTb_alpi6.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi6.EditValue = "0"
    Me.edTb_alpi6.Location = New System.Drawing.Point(143, 164)
    Me.edTb_alpi6.Name = "edTb_alpi6"
    CType(Me.edTb_alpi6.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi6.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi6.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi6.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi6.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi6.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi6.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi6.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi5
    '
    Me.edTb_alpi5.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi5.EditValue = "0"
    Me.edTb_alpi5.Location = New System.Drawing.Point(143, 138)
    Me.edTb_alpi5.Name = "edTb_alpi5"
    CType(Me.edTb_alpi5.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi5.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi5.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi5.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi5.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi5.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi5.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi5.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi4
    '
    Me.edTb_alpi4.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi4.EditValue = "0"
    Me.edTb_alpi4.Location = New System.Drawing.Point(143, 112)
    Me.edTb_alpi4.Name = "edTb_alpi4"
    CType(Me.edTb_alpi4.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi4.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi4.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi4.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi4.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi4.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi4.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi4.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi3
    '
    Me.edTb_alpi3.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi3.EditValue = "0"
    Me.edTb_alpi3.Location = New System.Drawing.Point(143, 86)
    Me.edTb_alpi3.Name = "edTb_alpi3"
    CType(Me.edTb_alpi3.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi3.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi3.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi3.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi3.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi3.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi3.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi3.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi2
    '
    Me.edTb_alpi2.Cursor = System.Windows.Forms.Cursors.Hand
    Me.edTb_alpi2.EditValue = "0"
    Me.edTb_alpi2.Location = New System.Drawing.Point(143, 60)
    Me.edTb_alpi2.Name = "edTb_alpi2"
    CType(Me.edTb_alpi2.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi2.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi2.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi2.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi2.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi2.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi2.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi2.Size = New System.Drawing.Size(71, 20)
    '
    'edTb_alpi1
    '
    Me.edTb_alpi1.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi1.EditValue = "0"
    Me.edTb_alpi1.Location = New System.Drawing.Point(143, 34)
    Me.edTb_alpi1.Name = "edTb_alpi1"
    CType(Me.edTb_alpi1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
    CType(Me.edTb_alpi1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseBackColor = True
    CType(Me.edTb_alpi1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.Options.UseTextOptions = True
    CType(Me.edTb_alpi1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    CType(Me.edTb_alpi1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    CType(Me.edTb_alpi1.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alpi1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    CType(Me.edTb_alpi1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 65536
    Me.edTb_alpi1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alpi1.Size = New System.Drawing.Size(71, 20)
    '
    'lbTb_alpi16
    '
    Me.lbTb_alpi16.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi16.Location = New System.Drawing.Point(329, 219)
    Me.lbTb_alpi16.Name = "lbTb_alpi16"
    Me.lbTb_alpi16.Size = New System.Drawing.Size(109, 13)
    Me.lbTb_alpi16.Text = "(R) Da 15 a 22% vol."
    Me.lbTb_alpi16.UseMnemonic = False
    '
    'lbTb_alpi15
    '
    Me.lbTb_alpi15.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi15.Location = New System.Drawing.Point(329, 193)
    Me.lbTb_alpi15.Name = "lbTb_alpi15"
    Me.lbTb_alpi15.Size = New System.Drawing.Size(104, 13)
    Me.lbTb_alpi15.Text = "(Q) Da 6 a 15% vol."
    Me.lbTb_alpi15.UseMnemonic = False
    '
    'lbTb_alpi14
    '
    Me.lbTb_alpi14.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi14.Location = New System.Drawing.Point(329, 167)
    Me.lbTb_alpi14.Name = "lbTb_alpi14"
    Me.lbTb_alpi14.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alpi14.Text = "(P) Da 7 a 8,5% vol."
    Me.lbTb_alpi14.UseMnemonic = False
    '
    'lbTb_alpi13
    '
    Me.lbTb_alpi13.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi13.Location = New System.Drawing.Point(329, 141)
    Me.lbTb_alpi13.Name = "lbTb_alpi13"
    Me.lbTb_alpi13.Size = New System.Drawing.Size(108, 13)
    Me.lbTb_alpi13.Text = "(O) Da 4,5 a 7% vol."
    Me.lbTb_alpi13.UseMnemonic = False
    '
    'lbTb_alpi12
    '
    Me.lbTb_alpi12.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi12.Location = New System.Drawing.Point(329, 115)
    Me.lbTb_alpi12.Name = "lbTb_alpi12"
    Me.lbTb_alpi12.Size = New System.Drawing.Size(123, 13)
    Me.lbTb_alpi12.Text = "(N) Da 2,25 a 4,5% vol."
    Me.lbTb_alpi12.UseMnemonic = False
    '
    'lbTb_alpi11
    '
    Me.lbTb_alpi11.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi11.Location = New System.Drawing.Point(329, 89)
    Me.lbTb_alpi11.Name = "lbTb_alpi11"
    Me.lbTb_alpi11.Size = New System.Drawing.Size(114, 13)
    Me.lbTb_alpi11.Text = "(M) Da 0 a 2,25% vol."
    Me.lbTb_alpi11.UseMnemonic = False
    '
    'lbTb_alpi10
    '
    Me.lbTb_alpi10.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi10.Location = New System.Drawing.Point(329, 63)
    Me.lbTb_alpi10.Name = "lbTb_alpi10"
    Me.lbTb_alpi10.Size = New System.Drawing.Size(115, 13)
    Me.lbTb_alpi10.Text = "(L) Da 5,5 a 8,5% vol."
    Me.lbTb_alpi10.UseMnemonic = False
    '
    'lbTb_alpi5
    '
    Me.lbTb_alpi5.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi5.Location = New System.Drawing.Point(9, 141)
    Me.lbTb_alpi5.Name = "lbTb_alpi5"
    Me.lbTb_alpi5.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alpi5.Text = "(E) Da 5,5 a 8% vol."
    Me.lbTb_alpi5.UseMnemonic = False
    '
    'lbTb_alpi9
    '
    Me.lbTb_alpi9.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi9.Location = New System.Drawing.Point(329, 37)
    Me.lbTb_alpi9.Name = "lbTb_alpi9"
    Me.lbTb_alpi9.Size = New System.Drawing.Size(104, 13)
    Me.lbTb_alpi9.Text = "(I) Da 4 a 5,5% vol."
    Me.lbTb_alpi9.UseMnemonic = False
    '
    'lbTb_alpi8
    '
    Me.lbTb_alpi8.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi8.Location = New System.Drawing.Point(9, 219)
    Me.lbTb_alpi8.Name = "lbTb_alpi8"
    Me.lbTb_alpi8.Size = New System.Drawing.Size(107, 13)
    Me.lbTb_alpi8.Text = "(H) Da 1,2 a 4% vol."
    Me.lbTb_alpi8.UseMnemonic = False
    '
    'lbTb_alpi7
    '
    Me.lbTb_alpi7.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi7.Location = New System.Drawing.Point(9, 193)
    Me.lbTb_alpi7.Name = "lbTb_alpi7"
    Me.lbTb_alpi7.Size = New System.Drawing.Size(127, 13)
    Me.lbTb_alpi7.Text = "(G) Inferiore a 5,5% vol."
    Me.lbTb_alpi7.UseMnemonic = False
    '
    'lbTb_alpi6
    '
    Me.lbTb_alpi6.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi6.Location = New System.Drawing.Point(9, 167)
    Me.lbTb_alpi6.Name = "lbTb_alpi6"
    Me.lbTb_alpi6.Size = New System.Drawing.Size(116, 13)
    Me.lbTb_alpi6.Text = "(F) Inferiore a 6% vol."
    Me.lbTb_alpi6.UseMnemonic = False
    '
    'lbTb_alpi4
    '
    Me.lbTb_alpi4.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi4.Location = New System.Drawing.Point(9, 115)
    Me.lbTb_alpi4.Name = "lbTb_alpi4"
    Me.lbTb_alpi4.Size = New System.Drawing.Size(117, 13)
    Me.lbTb_alpi4.Text = "(D) Da 2,8 a 5,5% vol."
    Me.lbTb_alpi4.UseMnemonic = False
    '
    'lbTb_alpi3
    '
    Me.lbTb_alpi3.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi3.Location = New System.Drawing.Point(9, 89)
    Me.lbTb_alpi3.Name = "lbTb_alpi3"
    Me.lbTb_alpi3.Size = New System.Drawing.Size(117, 13)
    Me.lbTb_alpi3.Text = "(C) Da 1,2 a 2,8% vol."
    Me.lbTb_alpi3.UseMnemonic = False
    '
    'lbTb_alpi2
    '
    Me.lbTb_alpi2.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi2.Location = New System.Drawing.Point(9, 63)
    Me.lbTb_alpi2.Name = "lbTb_alpi2"
    Me.lbTb_alpi2.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alpi2.Text = "(B) Da 1,2 a 6% vol."
    Me.lbTb_alpi2.UseMnemonic = False
    '
    'lbTb_alpi1
    '
    Me.lbTb_alpi1.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alpi1.Location = New System.Drawing.Point(9, 37)
    Me.lbTb_alpi1.Name = "lbTb_alpi1"
    Me.lbTb_alpi1.Size = New System.Drawing.Size(105, 13)
    Me.lbTb_alpi1.Text = "(A) Fino a 8,5% vol."
    Me.lbTb_alpi1.UseMnemonic = False
    '
    'NtsPanel3
    '
    Me.NtsPanel3.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.NtsPanel3.Appearance.Options.UseBackColor = True
    Me.NtsPanel3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.NtsPanel3.Controls.Add(Me.edTb_alpi)
    Me.NtsPanel3.Controls.Add(Me.lbTb_alpi)
    Me.NtsPanel3.Dock = System.Windows.Forms.DockStyle.Top
    Me.NtsPanel3.Location = New System.Drawing.Point(0, 0)
    Me.NtsPanel3.Name = "NtsPanel3"
    Me.NtsPanel3.Size = New System.Drawing.Size(638, 39)
    '
    'edTb_alpi
    '
    Me.edTb_alpi.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alpi.EditValue = "0"
    Me.edTb_alpi.Location = New System.Drawing.Point(143, 6)
    Me.edTb_alpi.Name = "edTb_alpi"
    CType(Me.edTb_alpi.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).Appearance.BackColor = System.Drawing.Color.White
  End Sub

End Class

Partial Class FRM15HHAL
  Inherits FRM__CHIL

  'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
  Private Sub InitializeComponentPart2()
    Me.edTb_alvt13.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt13.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt13.Properties.MaxLength = 65536
    Me.edTb_alvt13.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt13.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt12.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt12.EditValue = "0"
    Me.edTb_alvt12.Location = New System.Drawing.Point(474, 112)
    Me.edTb_alvt12.Name = "edTb_alvt12"
    Me.edTb_alvt12.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt12.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt12.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt12.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt12.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt12.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt12.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt12.Properties.MaxLength = 65536
    Me.edTb_alvt12.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt12.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt12.TabIndex = 122
    Me.edTb_alvt12.Tag = ""
    Me.edTb_alvt11.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt11.EditValue = "0"
    Me.edTb_alvt11.Location = New System.Drawing.Point(474, 86)
    Me.edTb_alvt11.Name = "edTb_alvt11"
    Me.edTb_alvt11.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt11.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt11.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt11.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt11.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt11.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt11.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt11.Properties.MaxLength = 65536
    Me.edTb_alvt11.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt11.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt11.TabIndex = 121
    Me.edTb_alvt11.Tag = ""
    Me.edTb_alvt10.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt10.EditValue = "0"
    Me.edTb_alvt10.Location = New System.Drawing.Point(474, 60)
    Me.edTb_alvt10.Name = "edTb_alvt10"
    Me.edTb_alvt10.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt10.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt10.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt10.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt10.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt10.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt10.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt10.Properties.MaxLength = 65536
    Me.edTb_alvt10.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt10.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt10.TabIndex = 120
    Me.edTb_alvt10.Tag = ""
    Me.edTb_alvt9.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt9.EditValue = "0"
    Me.edTb_alvt9.Location = New System.Drawing.Point(474, 34)
    Me.edTb_alvt9.Name = "edTb_alvt9"
    Me.edTb_alvt9.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt9.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt9.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt9.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt9.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt9.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt9.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt9.Properties.MaxLength = 65536
    Me.edTb_alvt9.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt9.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt9.TabIndex = 119
    Me.edTb_alvt9.Tag = ""
    Me.edTb_alvt8.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt8.EditValue = "0"
    Me.edTb_alvt8.Location = New System.Drawing.Point(143, 216)
    Me.edTb_alvt8.Name = "edTb_alvt8"
    Me.edTb_alvt8.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt8.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt8.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt8.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt8.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt8.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt8.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt8.Properties.MaxLength = 65536
    Me.edTb_alvt8.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt8.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt8.TabIndex = 118
    Me.edTb_alvt8.Tag = ""
    Me.edTb_alvt7.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt7.EditValue = "0"
    Me.edTb_alvt7.Location = New System.Drawing.Point(143, 190)
    Me.edTb_alvt7.Name = "edTb_alvt7"
    Me.edTb_alvt7.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt7.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt7.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt7.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt7.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt7.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt7.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt7.Properties.MaxLength = 65536
    Me.edTb_alvt7.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt7.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt7.TabIndex = 117
    Me.edTb_alvt7.Tag = ""
    Me.edTb_alvt6.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt6.EditValue = "0"
    Me.edTb_alvt6.Location = New System.Drawing.Point(143, 164)
    Me.edTb_alvt6.Name = "edTb_alvt6"
    Me.edTb_alvt6.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt6.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt6.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt6.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt6.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt6.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt6.Properties.MaxLength = 65536
    Me.edTb_alvt6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt6.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt6.TabIndex = 116
    Me.edTb_alvt6.Tag = ""
    Me.edTb_alvt5.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt5.EditValue = "0"
    Me.edTb_alvt5.Location = New System.Drawing.Point(143, 138)
    Me.edTb_alvt5.Name = "edTb_alvt5"
    Me.edTb_alvt5.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt5.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt5.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt5.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt5.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt5.Properties.MaxLength = 65536
    Me.edTb_alvt5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt5.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt5.TabIndex = 115
    Me.edTb_alvt5.Tag = ""
    Me.edTb_alvt4.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt4.EditValue = "0"
    Me.edTb_alvt4.Location = New System.Drawing.Point(143, 112)
    Me.edTb_alvt4.Name = "edTb_alvt4"
    Me.edTb_alvt4.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt4.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt4.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt4.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt4.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt4.Properties.MaxLength = 65536
    Me.edTb_alvt4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt4.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt4.TabIndex = 114
    Me.edTb_alvt4.Tag = ""
    Me.edTb_alvt3.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt3.EditValue = "0"
    Me.edTb_alvt3.Location = New System.Drawing.Point(143, 86)
    Me.edTb_alvt3.Name = "edTb_alvt3"
    Me.edTb_alvt3.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt3.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt3.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt3.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt3.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt3.Properties.MaxLength = 65536
    Me.edTb_alvt3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt3.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt3.TabIndex = 113
    Me.edTb_alvt3.Tag = ""
    Me.edTb_alvt2.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt2.EditValue = "0"
    Me.edTb_alvt2.Location = New System.Drawing.Point(143, 60)
    Me.edTb_alvt2.Name = "edTb_alvt2"
    Me.edTb_alvt2.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt2.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt2.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt2.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt2.Properties.MaxLength = 65536
    Me.edTb_alvt2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt2.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt2.TabIndex = 112
    Me.edTb_alvt2.Tag = ""
    Me.edTb_alvt1.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvt1.EditValue = "0"
    Me.edTb_alvt1.Location = New System.Drawing.Point(143, 34)
    Me.edTb_alvt1.Name = "edTb_alvt1"
    Me.edTb_alvt1.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvt1.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvt1.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvt1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvt1.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvt1.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvt1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvt1.Properties.MaxLength = 65536
    Me.edTb_alvt1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvt1.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvt1.TabIndex = 111
    Me.edTb_alvt1.Tag = ""
    Me.lbTb_alvt16.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt16.Location = New System.Drawing.Point(329, 219)
    Me.lbTb_alvt16.Name = "lbTb_alvt16"
    Me.lbTb_alvt16.Size = New System.Drawing.Size(109, 13)
    Me.lbTb_alvt16.TabIndex = 110
    Me.lbTb_alvt16.Text = "(R) Da 15 a 22% vol."
    Me.lbTb_alvt16.UseMnemonic = False
    Me.lbTb_alvt15.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt15.Location = New System.Drawing.Point(329, 193)
    Me.lbTb_alvt15.Name = "lbTb_alvt15"
    Me.lbTb_alvt15.Size = New System.Drawing.Size(104, 13)
    Me.lbTb_alvt15.TabIndex = 109
    Me.lbTb_alvt15.Text = "(Q) Da 6 a 15% vol."
    Me.lbTb_alvt15.UseMnemonic = False
    Me.lbTb_alvt14.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt14.Location = New System.Drawing.Point(329, 167)
    Me.lbTb_alvt14.Name = "lbTb_alvt14"
    Me.lbTb_alvt14.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alvt14.TabIndex = 108
    Me.lbTb_alvt14.Text = "(P) Da 7 a 8,5% vol."
    Me.lbTb_alvt14.UseMnemonic = False
    Me.lbTb_alvt13.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt13.Location = New System.Drawing.Point(329, 141)
    Me.lbTb_alvt13.Name = "lbTb_alvt13"
    Me.lbTb_alvt13.Size = New System.Drawing.Size(108, 13)
    Me.lbTb_alvt13.TabIndex = 80
    Me.lbTb_alvt13.Text = "(O) Da 4,5 a 7% vol."
    Me.lbTb_alvt13.UseMnemonic = False
    Me.lbTb_alvt12.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt12.Location = New System.Drawing.Point(329, 115)
    Me.lbTb_alvt12.Name = "lbTb_alvt12"
    Me.lbTb_alvt12.Size = New System.Drawing.Size(123, 13)
    Me.lbTb_alvt12.TabIndex = 79
    Me.lbTb_alvt12.Text = "(N) Da 2,25 a 4,5% vol."
    Me.lbTb_alvt12.UseMnemonic = False
    Me.lbTb_alvt11.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt11.Location = New System.Drawing.Point(329, 89)
    Me.lbTb_alvt11.Name = "lbTb_alvt11"
    Me.lbTb_alvt11.Size = New System.Drawing.Size(114, 13)
    Me.lbTb_alvt11.TabIndex = 78
    Me.lbTb_alvt11.Text = "(M) Da 0 a 2,25% vol."
    Me.lbTb_alvt11.UseMnemonic = False
    Me.lbTb_alvt10.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt10.Location = New System.Drawing.Point(329, 63)
    Me.lbTb_alvt10.Name = "lbTb_alvt10"
    Me.lbTb_alvt10.Size = New System.Drawing.Size(115, 13)
    Me.lbTb_alvt10.TabIndex = 77
    Me.lbTb_alvt10.Text = "(L) Da 5,5 a 8,5% vol."
    Me.lbTb_alvt10.UseMnemonic = False
    Me.lbTb_alvt5.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt5.Location = New System.Drawing.Point(9, 141)
    Me.lbTb_alvt5.Name = "lbTb_alvt5"
    Me.lbTb_alvt5.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alvt5.TabIndex = 72
    Me.lbTb_alvt5.Text = "(E) Da 5,5 a 8% vol."
    Me.lbTb_alvt5.UseMnemonic = False
    Me.lbTb_alvt9.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt9.Location = New System.Drawing.Point(329, 37)
    Me.lbTb_alvt9.Name = "lbTb_alvt9"
    Me.lbTb_alvt9.Size = New System.Drawing.Size(104, 13)
    Me.lbTb_alvt9.TabIndex = 76
    Me.lbTb_alvt9.Text = "(I) Da 4 a 5,5% vol."
    Me.lbTb_alvt9.UseMnemonic = False
    Me.lbTb_alvt8.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt8.Location = New System.Drawing.Point(9, 219)
    Me.lbTb_alvt8.Name = "lbTb_alvt8"
    Me.lbTb_alvt8.Size = New System.Drawing.Size(107, 13)
    Me.lbTb_alvt8.TabIndex = 75
    Me.lbTb_alvt8.Text = "(H) Da 1,2 a 4% vol."
    Me.lbTb_alvt8.UseMnemonic = False
    Me.lbTb_alvt7.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt7.Location = New System.Drawing.Point(9, 193)
    Me.lbTb_alvt7.Name = "lbTb_alvt7"
    Me.lbTb_alvt7.Size = New System.Drawing.Size(127, 13)
    Me.lbTb_alvt7.TabIndex = 74
    Me.lbTb_alvt7.Text = "(G) Inferiore a 5,5% vol."
    Me.lbTb_alvt7.UseMnemonic = False
    Me.lbTb_alvt6.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt6.Location = New System.Drawing.Point(9, 167)
    Me.lbTb_alvt6.Name = "lbTb_alvt6"
    Me.lbTb_alvt6.Size = New System.Drawing.Size(116, 13)
    Me.lbTb_alvt6.TabIndex = 73
    Me.lbTb_alvt6.Text = "(F) Inferiore a 6% vol."
    Me.lbTb_alvt6.UseMnemonic = False
    Me.lbTb_alvt4.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt4.Location = New System.Drawing.Point(9, 115)
    Me.lbTb_alvt4.Name = "lbTb_alvt4"
    Me.lbTb_alvt4.Size = New System.Drawing.Size(117, 13)
    Me.lbTb_alvt4.TabIndex = 71
    Me.lbTb_alvt4.Text = "(D) Da 2,8 a 5,5% vol."
    Me.lbTb_alvt4.UseMnemonic = False
    Me.lbTb_alvt3.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt3.Location = New System.Drawing.Point(9, 89)
    Me.lbTb_alvt3.Name = "lbTb_alvt3"
    Me.lbTb_alvt3.Size = New System.Drawing.Size(117, 13)
    Me.lbTb_alvt3.TabIndex = 70
    Me.lbTb_alvt3.Text = "(C) Da 1,2 a 2,8% vol."
    Me.lbTb_alvt3.UseMnemonic = False
    Me.lbTb_alvt2.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt2.Location = New System.Drawing.Point(9, 63)
    Me.lbTb_alvt2.Name = "lbTb_alvt2"
    Me.lbTb_alvt2.Size = New System.Drawing.Size(106, 13)
    Me.lbTb_alvt2.TabIndex = 69
    Me.lbTb_alvt2.Text = "(B) Da 1,2 a 6% vol."
    Me.lbTb_alvt2.UseMnemonic = False
    Me.lbTb_alvt1.BackColor = System.Drawing.Color.Transparent
    Me.lbTb_alvt1.Location = New System.Drawing.Point(9, 37)
    Me.lbTb_alvt1.Name = "lbTb_alvt1"
    Me.lbTb_alvt1.Size = New System.Drawing.Size(105, 13)
    Me.lbTb_alvt1.TabIndex = 68
    Me.lbTb_alvt1.Text = "(A) Fino a 8,5% vol."
    Me.lbTb_alvt1.UseMnemonic = False
    Me.pnTabPage1Top.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnTabPage1Top.Appearance.Options.UseBackColor = True
    Me.pnTabPage1Top.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnTabPage1Top.Controls.Add(Me.edTb_alvt)
    Me.pnTabPage1Top.Controls.Add(Me.lbTb_alvt)
    Me.pnTabPage1Top.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnTabPage1Top.Location = New System.Drawing.Point(0, 0)
    Me.pnTabPage1Top.Name = "pnTabPage1Top"
    Me.pnTabPage1Top.Size = New System.Drawing.Size(638, 39)
    Me.NtsTabPage2.AllowDrop = True
    Me.NtsTabPage2.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
    Me.NtsTabPage2.Appearance.Header.Options.UseFont = True
    Me.NtsTabPage2.Controls.Add(Me.NtsGroupBox1)
    Me.NtsTabPage2.Controls.Add(Me.NtsPanel1)
    Me.NtsTabPage2.Enable = True
    Me.NtsTabPage2.Name = "NtsTabPage2"
    Me.NtsTabPage2.Size = New System.Drawing.Size(638, 301)
    Me.NtsTabPage2.Text = "&2 - Spumanti"
    Me.NtsGroupBox1.AllowDrop = True
    Me.NtsGroupBox1.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.NtsGroupBox1.Appearance.Options.UseBackColor = True
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs16)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs15)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs14)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs13)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs12)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs11)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs10)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs9)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs8)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs7)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs6)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs5)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs4)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs3)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs2)
    Me.NtsGroupBox1.Controls.Add(Me.edTb_alvs1)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs16)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs15)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs14)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs13)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs12)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs11)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs10)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs5)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs9)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs8)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs7)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs6)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs4)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs3)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs2)
    Me.NtsGroupBox1.Controls.Add(Me.lbTb_alvs1)
    Me.NtsGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.NtsGroupBox1.Location = New System.Drawing.Point(0, 39)
    Me.NtsGroupBox1.Name = "NtsGroupBox1"
    Me.NtsGroupBox1.Size = New System.Drawing.Size(638, 262)
    Me.NtsGroupBox1.TabIndex = 4
    Me.NtsGroupBox1.Text = "ALIQUOTE RIDOTTE"
    Me.edTb_alvs16.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs16.EditValue = "0"
    Me.edTb_alvs16.Location = New System.Drawing.Point(474, 216)
    Me.edTb_alvs16.Name = "edTb_alvs16"
    Me.edTb_alvs16.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs16.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs16.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs16.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs16.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs16.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs16.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs16.Properties.MaxLength = 65536
    Me.edTb_alvs16.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs16.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs16.TabIndex = 101
    Me.edTb_alvs16.Tag = ""
    Me.edTb_alvs15.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs15.EditValue = "0"
    Me.edTb_alvs15.Location = New System.Drawing.Point(474, 190)
    Me.edTb_alvs15.Name = "edTb_alvs15"
    Me.edTb_alvs15.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs15.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs15.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs15.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs15.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs15.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs15.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs15.Properties.MaxLength = 65536
    Me.edTb_alvs15.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs15.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs15.TabIndex = 100
    Me.edTb_alvs15.Tag = ""
    Me.edTb_alvs14.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs14.EditValue = "0"
    Me.edTb_alvs14.Location = New System.Drawing.Point(474, 164)
    Me.edTb_alvs14.Name = "edTb_alvs14"
    Me.edTb_alvs14.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs14.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs14.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs14.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs14.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs14.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs14.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs14.Properties.MaxLength = 65536
    Me.edTb_alvs14.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs14.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs14.TabIndex = 99
    Me.edTb_alvs14.Tag = ""
    Me.edTb_alvs13.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs13.EditValue = "0"
    Me.edTb_alvs13.Location = New System.Drawing.Point(474, 138)
    Me.edTb_alvs13.Name = "edTb_alvs13"
    Me.edTb_alvs13.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs13.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs13.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs13.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs13.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs13.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs13.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs13.Properties.MaxLength = 65536
    Me.edTb_alvs13.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs13.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs13.TabIndex = 98
    Me.edTb_alvs13.Tag = ""
    Me.edTb_alvs12.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs12.EditValue = "0"
    Me.edTb_alvs12.Location = New System.Drawing.Point(474, 112)
    Me.edTb_alvs12.Name = "edTb_alvs12"
    Me.edTb_alvs12.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs12.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs12.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs12.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs12.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs12.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs12.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs12.Properties.MaxLength = 65536
    Me.edTb_alvs12.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs12.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs12.TabIndex = 97
    Me.edTb_alvs12.Tag = ""
    Me.edTb_alvs11.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs11.EditValue = "0"
    Me.edTb_alvs11.Location = New System.Drawing.Point(474, 86)
    Me.edTb_alvs11.Name = "edTb_alvs11"
    Me.edTb_alvs11.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs11.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs11.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs11.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs11.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs11.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs11.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs11.Properties.MaxLength = 65536
    Me.edTb_alvs11.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs11.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs11.TabIndex = 96
    Me.edTb_alvs11.Tag = ""
    Me.edTb_alvs10.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs10.EditValue = "0"
    Me.edTb_alvs10.Location = New System.Drawing.Point(474, 60)
    Me.edTb_alvs10.Name = "edTb_alvs10"
    Me.edTb_alvs10.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs10.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs10.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs10.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs10.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs10.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs10.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs10.Properties.MaxLength = 65536
    Me.edTb_alvs10.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs10.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs10.TabIndex = 95
    Me.edTb_alvs10.Tag = ""
    Me.edTb_alvs9.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs9.EditValue = "0"
    Me.edTb_alvs9.Location = New System.Drawing.Point(474, 34)
    Me.edTb_alvs9.Name = "edTb_alvs9"
    Me.edTb_alvs9.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs9.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs9.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs9.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs9.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs9.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs9.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs9.Properties.MaxLength = 65536
    Me.edTb_alvs9.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs9.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs9.TabIndex = 94
    Me.edTb_alvs9.Tag = ""
    Me.edTb_alvs8.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs8.EditValue = "0"
    Me.edTb_alvs8.Location = New System.Drawing.Point(143, 216)
    Me.edTb_alvs8.Name = "edTb_alvs8"
    Me.edTb_alvs8.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs8.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs8.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs8.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs8.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs8.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs8.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs8.Properties.MaxLength = 65536
    Me.edTb_alvs8.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs8.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs8.TabIndex = 93
    Me.edTb_alvs8.Tag = ""
    Me.edTb_alvs7.Cursor = System.Windows.Forms.Cursors.Default
    Me.edTb_alvs7.EditValue = "0"
    Me.edTb_alvs7.Location = New System.Drawing.Point(143, 190)
    Me.edTb_alvs7.Name = "edTb_alvs7"
    Me.edTb_alvs7.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edTb_alvs7.Properties.Appearance.Options.UseBackColor = True
    Me.edTb_alvs7.Properties.Appearance.Options.UseTextOptions = True
    Me.edTb_alvs7.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edTb_alvs7.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edTb_alvs7.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edTb_alvs7.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edTb_alvs7.Properties.MaxLength = 65536
    Me.edTb_alvs7.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edTb_alvs7.Size = New System.Drawing.Size(71, 20)
    Me.edTb_alvs7.TabIndex = 92
    Me.edTb_alvs7.Tag = ""
  End Sub


End Class

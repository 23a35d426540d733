Partial Public Class FRM15ARTI
  Inherits FRM__CHIL

  Private Sub InitializeComponentPart4()
    Me.edAr_hhcodcolore.Properties.MaxLength = 65536
    Me.edAr_hhcodcolore.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodcolore.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodcolore.TabIndex = 714
    '
    'lbXx_hhcodcolore
    '
    Me.lbXx_hhcodcolore.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodcolore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodcolore.Location = New System.Drawing.Point(243, 207)
    Me.lbXx_hhcodcolore.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodcolore.Name = "lbXx_hhcodcolore"
    Me.lbXx_hhcodcolore.NTSDbField = ""
    Me.lbXx_hhcodcolore.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodcolore.TabIndex = 713
    Me.lbXx_hhcodcolore.Tooltip = ""
    Me.lbXx_hhcodcolore.UseMnemonic = False
    '
    'lbAr_hhcodcolore
    '
    Me.lbAr_hhcodcolore.AutoSize = True
    Me.lbAr_hhcodcolore.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodcolore.Location = New System.Drawing.Point(15, 208)
    Me.lbAr_hhcodcolore.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodcolore.Name = "lbAr_hhcodcolore"
    Me.lbAr_hhcodcolore.NTSDbField = ""
    Me.lbAr_hhcodcolore.Size = New System.Drawing.Size(71, 13)
    Me.lbAr_hhcodcolore.TabIndex = 712
    Me.lbAr_hhcodcolore.Text = "Codice colore"
    Me.lbAr_hhcodcolore.Tooltip = ""
    Me.lbAr_hhcodcolore.UseMnemonic = False
    '
    'edAr_hhcodzonaviticola
    '
    Me.edAr_hhcodzonaviticola.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhcodzonaviticola.Location = New System.Drawing.Point(90, 130)
    Me.edAr_hhcodzonaviticola.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhcodzonaviticola.Name = "edAr_hhcodzonaviticola"
    Me.edAr_hhcodzonaviticola.NTSDbField = ""
    Me.edAr_hhcodzonaviticola.NTSForzaVisZoom = False
    Me.edAr_hhcodzonaviticola.NTSOldValue = ""
    Me.edAr_hhcodzonaviticola.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhcodzonaviticola.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhcodzonaviticola.Properties.AutoHeight = False
    Me.edAr_hhcodzonaviticola.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhcodzonaviticola.Properties.MaxLength = 65536
    Me.edAr_hhcodzonaviticola.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodzonaviticola.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodzonaviticola.TabIndex = 711
    '
    'lbXx_hhcodzonaviticola
    '
    Me.lbXx_hhcodzonaviticola.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodzonaviticola.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodzonaviticola.Location = New System.Drawing.Point(243, 132)
    Me.lbXx_hhcodzonaviticola.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodzonaviticola.Name = "lbXx_hhcodzonaviticola"
    Me.lbXx_hhcodzonaviticola.NTSDbField = ""
    Me.lbXx_hhcodzonaviticola.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodzonaviticola.TabIndex = 710
    Me.lbXx_hhcodzonaviticola.Tooltip = ""
    Me.lbXx_hhcodzonaviticola.UseMnemonic = False
    '
    'lbAr_hhcodzonaviticola
    '
    Me.lbAr_hhcodzonaviticola.AutoSize = True
    Me.lbAr_hhcodzonaviticola.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodzonaviticola.Location = New System.Drawing.Point(15, 133)
    Me.lbAr_hhcodzonaviticola.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodzonaviticola.Name = "lbAr_hhcodzonaviticola"
    Me.lbAr_hhcodzonaviticola.NTSDbField = ""
    Me.lbAr_hhcodzonaviticola.Size = New System.Drawing.Size(67, 13)
    Me.lbAr_hhcodzonaviticola.TabIndex = 709
    Me.lbAr_hhcodzonaviticola.Text = "Zona viticola"
    Me.lbAr_hhcodzonaviticola.Tooltip = ""
    Me.lbAr_hhcodzonaviticola.UseMnemonic = False
    '
    'edAr_hhcodebacchus
    '
    Me.edAr_hhcodebacchus.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhcodebacchus.Location = New System.Drawing.Point(90, 305)
    Me.edAr_hhcodebacchus.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhcodebacchus.Name = "edAr_hhcodebacchus"
    Me.edAr_hhcodebacchus.NTSDbField = ""
    Me.edAr_hhcodebacchus.NTSForzaVisZoom = False
    Me.edAr_hhcodebacchus.NTSOldValue = ""
    Me.edAr_hhcodebacchus.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhcodebacchus.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhcodebacchus.Properties.AutoHeight = False
    Me.edAr_hhcodebacchus.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhcodebacchus.Properties.MaxLength = 65536
    Me.edAr_hhcodebacchus.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodebacchus.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodebacchus.TabIndex = 708
    '
    'lbXx_hhcodebacchus
    '
    Me.lbXx_hhcodebacchus.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodebacchus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodebacchus.Location = New System.Drawing.Point(243, 307)
    Me.lbXx_hhcodebacchus.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodebacchus.Name = "lbXx_hhcodebacchus"
    Me.lbXx_hhcodebacchus.NTSDbField = ""
    Me.lbXx_hhcodebacchus.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodebacchus.TabIndex = 667
    Me.lbXx_hhcodebacchus.Tooltip = ""
    Me.lbXx_hhcodebacchus.UseMnemonic = False
    '
    'lbAr_hhcodebacchus
    '
    Me.lbAr_hhcodebacchus.AutoSize = True
    Me.lbAr_hhcodebacchus.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodebacchus.Location = New System.Drawing.Point(15, 308)
    Me.lbAr_hhcodebacchus.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodebacchus.Name = "lbAr_hhcodebacchus"
    Me.lbAr_hhcodebacchus.NTSDbField = ""
    Me.lbAr_hhcodebacchus.Size = New System.Drawing.Size(56, 13)
    Me.lbAr_hhcodebacchus.TabIndex = 665
    Me.lbAr_hhcodebacchus.Text = "E-Bacchus"
    Me.lbAr_hhcodebacchus.Tooltip = ""
    Me.lbAr_hhcodebacchus.UseMnemonic = False
    '
    'edAr_hhcodstatofisico
    '
    Me.edAr_hhcodstatofisico.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhcodstatofisico.Location = New System.Drawing.Point(90, 280)
    Me.edAr_hhcodstatofisico.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhcodstatofisico.Name = "edAr_hhcodstatofisico"
    Me.edAr_hhcodstatofisico.NTSDbField = ""
    Me.edAr_hhcodstatofisico.NTSForzaVisZoom = False
    Me.edAr_hhcodstatofisico.NTSOldValue = ""
    Me.edAr_hhcodstatofisico.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhcodstatofisico.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhcodstatofisico.Properties.AutoHeight = False
    Me.edAr_hhcodstatofisico.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhcodstatofisico.Properties.MaxLength = 65536
    Me.edAr_hhcodstatofisico.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodstatofisico.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodstatofisico.TabIndex = 707
    '
    'edAr_hhcodtenorezucchero
    '
    Me.edAr_hhcodtenorezucchero.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhcodtenorezucchero.Location = New System.Drawing.Point(90, 255)
    Me.edAr_hhcodtenorezucchero.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhcodtenorezucchero.Name = "edAr_hhcodtenorezucchero"
    Me.edAr_hhcodtenorezucchero.NTSDbField = ""
    Me.edAr_hhcodtenorezucchero.NTSForzaVisZoom = False
    Me.edAr_hhcodtenorezucchero.NTSOldValue = ""
    Me.edAr_hhcodtenorezucchero.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhcodtenorezucchero.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhcodtenorezucchero.Properties.AutoHeight = False
    Me.edAr_hhcodtenorezucchero.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhcodtenorezucchero.Properties.MaxLength = 65536
    Me.edAr_hhcodtenorezucchero.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodtenorezucchero.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodtenorezucchero.TabIndex = 706
    '
    'edAr_hhcodbiologico
    '
    Me.edAr_hhcodbiologico.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhcodbiologico.Location = New System.Drawing.Point(90, 230)
    Me.edAr_hhcodbiologico.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhcodbiologico.Name = "edAr_hhcodbiologico"
    Me.edAr_hhcodbiologico.NTSDbField = ""
    Me.edAr_hhcodbiologico.NTSForzaVisZoom = False
    Me.edAr_hhcodbiologico.NTSOldValue = ""
    Me.edAr_hhcodbiologico.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhcodbiologico.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhcodbiologico.Properties.AutoHeight = False
    Me.edAr_hhcodbiologico.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhcodbiologico.Properties.MaxLength = 65536
    Me.edAr_hhcodbiologico.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodbiologico.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodbiologico.TabIndex = 705
    '
    'edAr_hhcodvigna
    '
    Me.edAr_hhcodvigna.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhcodvigna.Location = New System.Drawing.Point(90, 180)
    Me.edAr_hhcodvigna.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhcodvigna.Name = "edAr_hhcodvigna"
    Me.edAr_hhcodvigna.NTSDbField = ""
    Me.edAr_hhcodvigna.NTSForzaVisZoom = False
    Me.edAr_hhcodvigna.NTSOldValue = ""
    Me.edAr_hhcodvigna.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhcodvigna.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhcodvigna.Properties.AutoHeight = False
    Me.edAr_hhcodvigna.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhcodvigna.Properties.MaxLength = 65536
    Me.edAr_hhcodvigna.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodvigna.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodvigna.TabIndex = 704
    '
    'edAr_hhcodsottozona
    '
    Me.edAr_hhcodsottozona.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhcodsottozona.Location = New System.Drawing.Point(90, 155)
    Me.edAr_hhcodsottozona.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhcodsottozona.Name = "edAr_hhcodsottozona"
    Me.edAr_hhcodsottozona.NTSDbField = ""
    Me.edAr_hhcodsottozona.NTSForzaVisZoom = False
    Me.edAr_hhcodsottozona.NTSOldValue = ""
    Me.edAr_hhcodsottozona.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhcodsottozona.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhcodsottozona.Properties.AutoHeight = False
    Me.edAr_hhcodsottozona.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhcodsottozona.Properties.MaxLength = 65536
    Me.edAr_hhcodsottozona.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhcodsottozona.Size = New System.Drawing.Size(143, 20)
    Me.edAr_hhcodsottozona.TabIndex = 703
    '
    'lbXx_hhcodvigna
    '
    Me.lbXx_hhcodvigna.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodvigna.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodvigna.Location = New System.Drawing.Point(243, 182)
    Me.lbXx_hhcodvigna.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodvigna.Name = "lbXx_hhcodvigna"
    Me.lbXx_hhcodvigna.NTSDbField = ""
    Me.lbXx_hhcodvigna.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodvigna.TabIndex = 684
    Me.lbXx_hhcodvigna.Tooltip = ""
    Me.lbXx_hhcodvigna.UseMnemonic = False
    '
    'lbAr_hhcodvigna
    '
    Me.lbAr_hhcodvigna.AutoSize = True
    Me.lbAr_hhcodvigna.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodvigna.Location = New System.Drawing.Point(15, 183)
    Me.lbAr_hhcodvigna.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodvigna.Name = "lbAr_hhcodvigna"
    Me.lbAr_hhcodvigna.NTSDbField = ""
    Me.lbAr_hhcodvigna.Size = New System.Drawing.Size(33, 13)
    Me.lbAr_hhcodvigna.TabIndex = 682
    Me.lbAr_hhcodvigna.Text = "Vigna"
    Me.lbAr_hhcodvigna.Tooltip = ""
    Me.lbAr_hhcodvigna.UseMnemonic = False
    '
    'lbXx_hhcodstatofisico
    '
    Me.lbXx_hhcodstatofisico.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodstatofisico.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodstatofisico.Location = New System.Drawing.Point(243, 282)
    Me.lbXx_hhcodstatofisico.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodstatofisico.Name = "lbXx_hhcodstatofisico"
    Me.lbXx_hhcodstatofisico.NTSDbField = ""
    Me.lbXx_hhcodstatofisico.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodstatofisico.TabIndex = 664
    Me.lbXx_hhcodstatofisico.Tooltip = ""
    Me.lbXx_hhcodstatofisico.UseMnemonic = False
    '
    'lbAr_hhcodstatofisico
    '
    Me.lbAr_hhcodstatofisico.AutoSize = True
    Me.lbAr_hhcodstatofisico.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodstatofisico.Location = New System.Drawing.Point(15, 283)
    Me.lbAr_hhcodstatofisico.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodstatofisico.Name = "lbAr_hhcodstatofisico"
    Me.lbAr_hhcodstatofisico.NTSDbField = ""
    Me.lbAr_hhcodstatofisico.Size = New System.Drawing.Size(60, 13)
    Me.lbAr_hhcodstatofisico.TabIndex = 662
    Me.lbAr_hhcodstatofisico.Text = "Stato fisico"
    Me.lbAr_hhcodstatofisico.Tooltip = ""
    Me.lbAr_hhcodstatofisico.UseMnemonic = False
    '
    'lbXx_hhcodtenorezucchero
    '
    Me.lbXx_hhcodtenorezucchero.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodtenorezucchero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodtenorezucchero.Location = New System.Drawing.Point(243, 257)
    Me.lbXx_hhcodtenorezucchero.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodtenorezucchero.Name = "lbXx_hhcodtenorezucchero"
    Me.lbXx_hhcodtenorezucchero.NTSDbField = ""
    Me.lbXx_hhcodtenorezucchero.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodtenorezucchero.TabIndex = 661
    Me.lbXx_hhcodtenorezucchero.Tooltip = ""
    Me.lbXx_hhcodtenorezucchero.UseMnemonic = False
    '
    'lbAr_hhcodtenorezucchero
    '
    Me.lbAr_hhcodtenorezucchero.AutoSize = True
    Me.lbAr_hhcodtenorezucchero.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodtenorezucchero.Location = New System.Drawing.Point(15, 258)
    Me.lbAr_hhcodtenorezucchero.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodtenorezucchero.Name = "lbAr_hhcodtenorezucchero"
    Me.lbAr_hhcodtenorezucchero.NTSDbField = ""
    Me.lbAr_hhcodtenorezucchero.Size = New System.Drawing.Size(70, 13)
    Me.lbAr_hhcodtenorezucchero.TabIndex = 659
    Me.lbAr_hhcodtenorezucchero.Text = "Tenore Zucc."
    Me.lbAr_hhcodtenorezucchero.Tooltip = ""
    Me.lbAr_hhcodtenorezucchero.UseMnemonic = False
    '
    'lbXx_hhcodbiologico
    '
    Me.lbXx_hhcodbiologico.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodbiologico.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodbiologico.Location = New System.Drawing.Point(243, 232)
    Me.lbXx_hhcodbiologico.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodbiologico.Name = "lbXx_hhcodbiologico"
    Me.lbXx_hhcodbiologico.NTSDbField = ""
    Me.lbXx_hhcodbiologico.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodbiologico.TabIndex = 658
    Me.lbXx_hhcodbiologico.Tooltip = ""
    Me.lbXx_hhcodbiologico.UseMnemonic = False
    '
    'lbAr_hhcodbiologico
    '
    Me.lbAr_hhcodbiologico.AutoSize = True
    Me.lbAr_hhcodbiologico.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodbiologico.Location = New System.Drawing.Point(15, 233)
    Me.lbAr_hhcodbiologico.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodbiologico.Name = "lbAr_hhcodbiologico"
    Me.lbAr_hhcodbiologico.NTSDbField = ""
    Me.lbAr_hhcodbiologico.Size = New System.Drawing.Size(48, 13)
    Me.lbAr_hhcodbiologico.TabIndex = 656
    Me.lbAr_hhcodbiologico.Text = "Biologico"
    Me.lbAr_hhcodbiologico.Tooltip = ""
    Me.lbAr_hhcodbiologico.UseMnemonic = False
    '
    'lbXx_hhcodsottozona
    '
    Me.lbXx_hhcodsottozona.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_hhcodsottozona.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_hhcodsottozona.Location = New System.Drawing.Point(243, 157)
    Me.lbXx_hhcodsottozona.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbXx_hhcodsottozona.Name = "lbXx_hhcodsottozona"
    Me.lbXx_hhcodsottozona.NTSDbField = ""
    Me.lbXx_hhcodsottozona.Size = New System.Drawing.Size(257, 20)
    Me.lbXx_hhcodsottozona.TabIndex = 655
    Me.lbXx_hhcodsottozona.Tooltip = ""
    Me.lbXx_hhcodsottozona.UseMnemonic = False
    '
    'lbAr_hhcodsottozona
    '
    Me.lbAr_hhcodsottozona.AutoSize = True
    Me.lbAr_hhcodsottozona.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhcodsottozona.Location = New System.Drawing.Point(15, 158)
    Me.lbAr_hhcodsottozona.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhcodsottozona.Name = "lbAr_hhcodsottozona"
    Me.lbAr_hhcodsottozona.NTSDbField = ""
    Me.lbAr_hhcodsottozona.Size = New System.Drawing.Size(60, 13)
    Me.lbAr_hhcodsottozona.TabIndex = 653
    Me.lbAr_hhcodsottozona.Text = "Sotto Zona"
    Me.lbAr_hhcodsottozona.Tooltip = ""
    Me.lbAr_hhcodsottozona.UseMnemonic = False
    '
    'pnTelematicoDx
    '
    Me.pnTelematicoDx.AllowDrop = True
    Me.pnTelematicoDx.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnTelematicoDx.Appearance.Options.UseBackColor = True
    Me.pnTelematicoDx.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnTelematicoDx.Controls.Add(Me.fmIdTelematico)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhgginvecchiam)
    Me.pnTelematicoDx.Controls.Add(Me.NtsLabel2)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhgradacid)
    Me.pnTelematicoDx.Controls.Add(Me.lbVerificaUM)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhgradalctot)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhgradalctot)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhgradalc)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhgradalcpot)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhgradalcpot)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhannata)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhannata)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhpercIGP)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhpercIGP)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhaltrevarieta)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhdatacertDOP)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhdatacertDOP)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhnumcertDOP)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhNumcertDOP)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhorigineuve)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhorigineuve)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhmassavolumica)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhmassavolumica)
    Me.pnTelematicoDx.Controls.Add(Me.edAr_hhpercannata)
    Me.pnTelematicoDx.Controls.Add(Me.lbAr_hhaltrevarieta)
    Me.pnTelematicoDx.Cursor = System.Windows.Forms.Cursors.Default
    Me.pnTelematicoDx.Dock = System.Windows.Forms.DockStyle.Right
    Me.pnTelematicoDx.Location = New System.Drawing.Point(514, 20)
    Me.pnTelematicoDx.Name = "pnTelematicoDx"
    Me.pnTelematicoDx.NTSActiveTrasparency = True
    Me.pnTelematicoDx.Size = New System.Drawing.Size(328, 387)
    Me.pnTelematicoDx.TabIndex = 629
    Me.pnTelematicoDx.Text = "NtsPanel1"
    '
    'edAr_hhgginvecchiam
    '
    Me.edAr_hhgginvecchiam.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhgginvecchiam.Location = New System.Drawing.Point(126, 278)
    Me.edAr_hhgginvecchiam.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhgginvecchiam.Name = "edAr_hhgginvecchiam"
    Me.edAr_hhgginvecchiam.NTSDbField = ""
    Me.edAr_hhgginvecchiam.NTSFormat = "0"
    Me.edAr_hhgginvecchiam.NTSForzaVisZoom = False
    Me.edAr_hhgginvecchiam.NTSOldValue = ""
    Me.edAr_hhgginvecchiam.Properties.Appearance.Options.UseTextOptions = True
    Me.edAr_hhgginvecchiam.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAr_hhgginvecchiam.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhgginvecchiam.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhgginvecchiam.Properties.AutoHeight = False
    Me.edAr_hhgginvecchiam.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhgginvecchiam.Properties.MaxLength = 65536
    Me.edAr_hhgginvecchiam.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhgginvecchiam.Size = New System.Drawing.Size(81, 20)
    Me.edAr_hhgginvecchiam.TabIndex = 701
    '
    'NtsLabel2
    '
    Me.NtsLabel2.AutoSize = True
    Me.NtsLabel2.BackColor = System.Drawing.Color.Transparent
    Me.NtsLabel2.Location = New System.Drawing.Point(18, 281)
    Me.NtsLabel2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.NtsLabel2.Name = "NtsLabel2"
    Me.NtsLabel2.NTSDbField = ""
    Me.NtsLabel2.Size = New System.Drawing.Size(93, 13)
    Me.NtsLabel2.TabIndex = 702
    Me.NtsLabel2.Text = "Giorni invecchiam."
    Me.NtsLabel2.Tooltip = ""
    Me.NtsLabel2.UseMnemonic = False
    '
    'edAr_hhgradacid
    '
    Me.edAr_hhgradacid.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhgradacid.Location = New System.Drawing.Point(217, 254)
    Me.edAr_hhgradacid.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhgradacid.Name = "edAr_hhgradacid"
    Me.edAr_hhgradacid.NTSDbField = ""
    Me.edAr_hhgradacid.NTSFormat = "0"
    Me.edAr_hhgradacid.NTSForzaVisZoom = False
    Me.edAr_hhgradacid.NTSOldValue = ""
    Me.edAr_hhgradacid.Properties.Appearance.Options.UseTextOptions = True
    Me.edAr_hhgradacid.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAr_hhgradacid.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhgradacid.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhgradacid.Properties.AutoHeight = False
    Me.edAr_hhgradacid.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhgradacid.Properties.MaxLength = 65536
    Me.edAr_hhgradacid.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhgradacid.Size = New System.Drawing.Size(81, 20)
    Me.edAr_hhgradacid.TabIndex = 699
    '
    'lbVerificaUM
    '
    Me.lbVerificaUM.BackColor = System.Drawing.Color.Transparent
    Me.lbVerificaUM.Location = New System.Drawing.Point(18, 8)
    Me.lbVerificaUM.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbVerificaUM.Name = "lbVerificaUM"
    Me.lbVerificaUM.NTSDbField = ""
    Me.lbVerificaUM.Size = New System.Drawing.Size(304, 42)
    Me.lbVerificaUM.TabIndex = 698
    Me.lbVerificaUM.Text = "Verifica UM"
    Me.lbVerificaUM.Tooltip = ""
    Me.lbVerificaUM.UseMnemonic = False
    '
    'edAr_hhgradalctot
    '
    Me.edAr_hhgradalctot.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhgradalctot.Location = New System.Drawing.Point(126, 254)
    Me.edAr_hhgradalctot.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhgradalctot.Name = "edAr_hhgradalctot"
    Me.edAr_hhgradalctot.NTSDbField = ""
    Me.edAr_hhgradalctot.NTSFormat = "0"
    Me.edAr_hhgradalctot.NTSForzaVisZoom = False
    Me.edAr_hhgradalctot.NTSOldValue = ""
    Me.edAr_hhgradalctot.Properties.Appearance.Options.UseTextOptions = True
    Me.edAr_hhgradalctot.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAr_hhgradalctot.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhgradalctot.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhgradalctot.Properties.AutoHeight = False
    Me.edAr_hhgradalctot.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhgradalctot.Properties.MaxLength = 65536
    Me.edAr_hhgradalctot.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhgradalctot.Size = New System.Drawing.Size(81, 20)
    Me.edAr_hhgradalctot.TabIndex = 680
    '
    'lbAr_hhgradalctot
    '
    Me.lbAr_hhgradalctot.AutoSize = True
    Me.lbAr_hhgradalctot.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhgradalctot.Location = New System.Drawing.Point(18, 257)
    Me.lbAr_hhgradalctot.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhgradalctot.Name = "lbAr_hhgradalctot"
    Me.lbAr_hhgradalctot.NTSDbField = ""
    Me.lbAr_hhgradalctot.Size = New System.Drawing.Size(108, 13)
    Me.lbAr_hhgradalctot.TabIndex = 681
    Me.lbAr_hhgradalctot.Text = "Grd alcol. tot./acidità"
    Me.lbAr_hhgradalctot.Tooltip = ""
    Me.lbAr_hhgradalctot.UseMnemonic = False
    '
    'edAr_hhgradalc
    '
    Me.edAr_hhgradalc.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhgradalc.Location = New System.Drawing.Point(217, 230)
    Me.edAr_hhgradalc.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhgradalc.Name = "edAr_hhgradalc"
    Me.edAr_hhgradalc.NTSDbField = ""
    Me.edAr_hhgradalc.NTSFormat = "0"
    Me.edAr_hhgradalc.NTSForzaVisZoom = False
    Me.edAr_hhgradalc.NTSOldValue = ""
    Me.edAr_hhgradalc.Properties.Appearance.Options.UseTextOptions = True
    Me.edAr_hhgradalc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAr_hhgradalc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhgradalc.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhgradalc.Properties.AutoHeight = False
    Me.edAr_hhgradalc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhgradalc.Properties.MaxLength = 65536
    Me.edAr_hhgradalc.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhgradalc.Size = New System.Drawing.Size(81, 20)
    Me.edAr_hhgradalc.TabIndex = 677
    '
    'edAr_hhgradalcpot
    '
    Me.edAr_hhgradalcpot.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhgradalcpot.Location = New System.Drawing.Point(126, 230)
    Me.edAr_hhgradalcpot.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhgradalcpot.Name = "edAr_hhgradalcpot"
    Me.edAr_hhgradalcpot.NTSDbField = ""
    Me.edAr_hhgradalcpot.NTSFormat = "0"
    Me.edAr_hhgradalcpot.NTSForzaVisZoom = False
    Me.edAr_hhgradalcpot.NTSOldValue = ""
    Me.edAr_hhgradalcpot.Properties.Appearance.Options.UseTextOptions = True
    Me.edAr_hhgradalcpot.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAr_hhgradalcpot.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhgradalcpot.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhgradalcpot.Properties.AutoHeight = False
    Me.edAr_hhgradalcpot.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhgradalcpot.Properties.MaxLength = 65536
    Me.edAr_hhgradalcpot.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhgradalcpot.Size = New System.Drawing.Size(81, 20)
    Me.edAr_hhgradalcpot.TabIndex = 676
    '
    'lbAr_hhgradalcpot
    '
    Me.lbAr_hhgradalcpot.AutoSize = True
    Me.lbAr_hhgradalcpot.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhgradalcpot.Location = New System.Drawing.Point(18, 233)
    Me.lbAr_hhgradalcpot.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhgradalcpot.Name = "lbAr_hhgradalcpot"
    Me.lbAr_hhgradalcpot.NTSDbField = ""
    Me.lbAr_hhgradalcpot.Size = New System.Drawing.Size(97, 13)
    Me.lbAr_hhgradalcpot.TabIndex = 678
    Me.lbAr_hhgradalcpot.Text = "Grd alcol. pot./eff."
    Me.lbAr_hhgradalcpot.Tooltip = ""
    Me.lbAr_hhgradalcpot.UseMnemonic = False
    '
    'edAr_hhannata
    '
    Me.edAr_hhannata.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhannata.Location = New System.Drawing.Point(126, 82)
    Me.edAr_hhannata.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhannata.Name = "edAr_hhannata"
    Me.edAr_hhannata.NTSDbField = ""
    Me.edAr_hhannata.NTSFormat = "0"
    Me.edAr_hhannata.NTSForzaVisZoom = False
    Me.edAr_hhannata.NTSOldValue = ""
    Me.edAr_hhannata.Properties.Appearance.Options.UseTextOptions = True
    Me.edAr_hhannata.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAr_hhannata.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhannata.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhannata.Properties.AutoHeight = False
    Me.edAr_hhannata.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhannata.Properties.MaxLength = 65536
    Me.edAr_hhannata.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhannata.Size = New System.Drawing.Size(81, 20)
    Me.edAr_hhannata.TabIndex = 674
    '
    'lbAr_hhannata
    '
    Me.lbAr_hhannata.AutoSize = True
    Me.lbAr_hhannata.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhannata.Location = New System.Drawing.Point(18, 85)
    Me.lbAr_hhannata.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhannata.Name = "lbAr_hhannata"
    Me.lbAr_hhannata.NTSDbField = ""
    Me.lbAr_hhannata.Size = New System.Drawing.Size(106, 13)
    Me.lbAr_hhannata.TabIndex = 675
    Me.lbAr_hhannata.Text = "Annata/Perc.Annata"
    Me.lbAr_hhannata.Tooltip = ""
    Me.lbAr_hhannata.UseMnemonic = False
    '
    'edAr_hhpercIGP
    '
    Me.edAr_hhpercIGP.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhpercIGP.Location = New System.Drawing.Point(126, 156)
    Me.edAr_hhpercIGP.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhpercIGP.Name = "edAr_hhpercIGP"
    Me.edAr_hhpercIGP.NTSDbField = ""
    Me.edAr_hhpercIGP.NTSFormat = "0"
    Me.edAr_hhpercIGP.NTSForzaVisZoom = False
    Me.edAr_hhpercIGP.NTSOldValue = ""
    Me.edAr_hhpercIGP.Properties.Appearance.Options.UseTextOptions = True
    Me.edAr_hhpercIGP.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAr_hhpercIGP.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhpercIGP.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhpercIGP.Properties.AutoHeight = False
    Me.edAr_hhpercIGP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhpercIGP.Properties.MaxLength = 65536
    Me.edAr_hhpercIGP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhpercIGP.Size = New System.Drawing.Size(81, 20)
    Me.edAr_hhpercIGP.TabIndex = 696
    '
    'lbAr_hhpercIGP
    '
    Me.lbAr_hhpercIGP.AutoSize = True
    Me.lbAr_hhpercIGP.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhpercIGP.Location = New System.Drawing.Point(18, 159)
    Me.lbAr_hhpercIGP.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhpercIGP.Name = "lbAr_hhpercIGP"
    Me.lbAr_hhpercIGP.NTSDbField = ""
    Me.lbAr_hhpercIGP.Size = New System.Drawing.Size(84, 13)
    Me.lbAr_hhpercIGP.TabIndex = 697
    Me.lbAr_hhpercIGP.Text = "Percentuale IGP"
    Me.lbAr_hhpercIGP.Tooltip = ""
    Me.lbAr_hhpercIGP.UseMnemonic = False
    '
    'edAr_hhaltrevarieta
    '
    Me.edAr_hhaltrevarieta.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhaltrevarieta.Location = New System.Drawing.Point(126, 180)
    Me.edAr_hhaltrevarieta.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhaltrevarieta.Name = "edAr_hhaltrevarieta"
    Me.edAr_hhaltrevarieta.NTSDbField = ""
    Me.edAr_hhaltrevarieta.NTSForzaVisZoom = False
    Me.edAr_hhaltrevarieta.NTSOldValue = ""
    Me.edAr_hhaltrevarieta.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhaltrevarieta.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhaltrevarieta.Properties.AutoHeight = False
    Me.edAr_hhaltrevarieta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhaltrevarieta.Properties.MaxLength = 65536
    Me.edAr_hhaltrevarieta.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhaltrevarieta.Size = New System.Drawing.Size(171, 20)
    Me.edAr_hhaltrevarieta.TabIndex = 695
    '
    'edAr_hhdatacertDOP
    '
    Me.edAr_hhdatacertDOP.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhdatacertDOP.EditValue = ""
    Me.edAr_hhdatacertDOP.Location = New System.Drawing.Point(126, 132)
    Me.edAr_hhdatacertDOP.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhdatacertDOP.Name = "edAr_hhdatacertDOP"
    Me.edAr_hhdatacertDOP.NTSDbField = ""
    Me.edAr_hhdatacertDOP.NTSForzaVisZoom = False
    Me.edAr_hhdatacertDOP.NTSOldValue = ""
    Me.edAr_hhdatacertDOP.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAr_hhdatacertDOP.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAr_hhdatacertDOP.Properties.AutoHeight = False
    Me.edAr_hhdatacertDOP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAr_hhdatacertDOP.Properties.MaxLength = 65536
    Me.edAr_hhdatacertDOP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAr_hhdatacertDOP.Size = New System.Drawing.Size(113, 20)
    Me.edAr_hhdatacertDOP.TabIndex = 693
    '
    'lbAr_hhdatacertDOP
    '
    Me.lbAr_hhdatacertDOP.AutoSize = True
    Me.lbAr_hhdatacertDOP.BackColor = System.Drawing.Color.Transparent
    Me.lbAr_hhdatacertDOP.Location = New System.Drawing.Point(18, 135)
    Me.lbAr_hhdatacertDOP.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.lbAr_hhdatacertDOP.Name = "lbAr_hhdatacertDOP"
    Me.lbAr_hhdatacertDOP.NTSDbField = ""
    Me.lbAr_hhdatacertDOP.Size = New System.Drawing.Size(82, 13)
    Me.lbAr_hhdatacertDOP.TabIndex = 694
    Me.lbAr_hhdatacertDOP.Text = "Data Cert. DOP"
    Me.lbAr_hhdatacertDOP.Tooltip = ""
    Me.lbAr_hhdatacertDOP.UseMnemonic = False
    '
    'edAr_hhnumcertDOP
    '
    Me.edAr_hhnumcertDOP.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAr_hhnumcertDOP.Location = New System.Drawing.Point(126, 107)
    Me.edAr_hhnumcertDOP.Margin = New System.Windows.Forms.Padding(5)
    Me.edAr_hhnumcertDOP.Name = "edAr_hhnumcertDOP"
    Me.edAr_hhnumcertDOP.NTSDbField = ""
  End Sub
End Class

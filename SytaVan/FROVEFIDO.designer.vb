Partial Class FROVEFIDO
	Inherits FRMVEFIDO

    Public WithEvents edhhDAA As NTSTextBoxStr
    Public WithEvents lbhhDAA As NTSLabel
    Public WithEvents edhhDA As NTSTextBoxStr
    Public WithEvents lbhhDA As NTSLabel
    Public WithEvents edhhCMRNumero As NTSTextBoxStr
    Public WithEvents lbhhCMRNumero As NTSLabel

    Public WithEvents tm_hhdaa As NTSGridColumn
    Public WithEvents tm_hhda As NTSGridColumn
    Public WithEvents tm_hhCMRNumero As NTSGridColumn

    Public Overrides Sub InitializeComponent()
        MyBase.InitializeComponent()

        edhhDAA = New SytaVan.NTSTextBoxStr()
        lbhhDAA = New SytaVan.NTSLabel()
        edhhDA = New SytaVan.NTSTextBoxStr()
        lbhhDA = New SytaVan.NTSLabel()
        edhhCMRNumero = New SytaVan.NTSTextBoxStr()
        lbhhCMRNumero = New SytaVan.NTSLabel()

        tm_hhdaa = New SytaVan.NTSGridColumn()
        tm_hhda = New SytaVan.NTSGridColumn()
        tm_hhCMRNumero = New SytaVan.NTSGridColumn()

        CType(Me.edhhDAA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edhhDA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edhhCMRNumero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()


        Me.tm_hhdaa.AppearanceCell.Options.UseBackColor = True
        Me.tm_hhdaa.AppearanceCell.Options.UseTextOptions = True
        Me.tm_hhdaa.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tm_hhdaa.Caption = "Numero DRAFT"
        Me.tm_hhdaa.Enabled = True
        Me.tm_hhdaa.FieldName = "tm_hhdaa"
        Me.tm_hhdaa.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tm_hhdaa.Name = "tm_hhdaa"
        Me.tm_hhdaa.NTSRepositoryComboBox = Nothing
        Me.tm_hhdaa.NTSRepositoryItemCheck = Nothing
        Me.tm_hhdaa.NTSRepositoryItemText = Nothing
        Me.tm_hhdaa.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        Me.tm_hhdaa.Visible = True
        Me.tm_hhdaa.VisibleIndex = 25

        Me.tm_hhda.AppearanceCell.Options.UseBackColor = True
        Me.tm_hhda.AppearanceCell.Options.UseTextOptions = True
        Me.tm_hhda.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tm_hhda.Caption = "Numero D.A."
        Me.tm_hhda.Enabled = True
        Me.tm_hhda.FieldName = "tm_hhda"
        Me.tm_hhda.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tm_hhda.Name = "tm_hhda"
        Me.tm_hhda.NTSRepositoryComboBox = Nothing
        Me.tm_hhda.NTSRepositoryItemCheck = Nothing
        Me.tm_hhda.NTSRepositoryItemText = Nothing
        Me.tm_hhda.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        Me.tm_hhda.Visible = True
        Me.tm_hhda.VisibleIndex = 26

        Me.tm_hhCMRNumero.AppearanceCell.Options.UseBackColor = True
        Me.tm_hhCMRNumero.AppearanceCell.Options.UseTextOptions = True
        Me.tm_hhCMRNumero.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tm_hhCMRNumero.Caption = "Numero CMR"
        Me.tm_hhCMRNumero.Enabled = True
        Me.tm_hhCMRNumero.FieldName = "tm_hhCMRNumero"
        Me.tm_hhCMRNumero.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tm_hhCMRNumero.Name = "tm_hhCMRNumero"
        Me.tm_hhCMRNumero.NTSRepositoryComboBox = Nothing
        Me.tm_hhCMRNumero.NTSRepositoryItemCheck = Nothing
        Me.tm_hhCMRNumero.NTSRepositoryItemText = Nothing
        Me.tm_hhCMRNumero.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        Me.tm_hhCMRNumero.Visible = True
        Me.tm_hhCMRNumero.VisibleIndex = 27

        Me.grvSedoc.Columns.Add(Me.tm_hhdaa)
        Me.grvSedoc.Columns.Add(Me.tm_hhda)
        Me.grvSedoc.Columns.Add(Me.tm_hhCMRNumero)

        '
        'lbhhDAA
        '
        Me.lbhhDAA.AutoSize = False
        Me.lbhhDAA.BackColor = System.Drawing.Color.Transparent
        Me.lbhhDAA.Location = New System.Drawing.Point(4, 4)
        Me.lbhhDAA.Name = "lbhhdaa"
        Me.lbhhDAA.NTSDbField = ""
        Me.lbhhDAA.Size = New System.Drawing.Size(128, 20)
        Me.lbhhDAA.TabIndex = 12
        Me.lbhhDAA.NTSBordeStyle = NTSLabel.NTSBorderStyle.FixedSingle
        Me.lbhhDAA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbhhDAA.Text = "Numero DRAFT"
        Me.lbhhDAA.UseMnemonic = False
        '
        'edhhDAA
        '
        Me.edhhDAA.Cursor = System.Windows.Forms.Cursors.Default
        Me.edhhDAA.Location = New System.Drawing.Point(136, 4)
        Me.edhhDAA.Name = "edhhdaa"
        Me.edhhDAA.NTSDbField = ""
        Me.edhhDAA.NTSForzaVisZoom = False
        Me.edhhDAA.NTSOldValue = ""
        Me.edhhDAA.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edhhDAA.Properties.Appearance.Options.UseBackColor = True
        Me.edhhDAA.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edhhDAA.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edhhDAA.Properties.AutoHeight = False
        Me.edhhDAA.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edhhDAA.Properties.MaxLength = 65536
        Me.edhhDAA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edhhDAA.Size = New System.Drawing.Size(150, 20)
        Me.edhhDAA.TabIndex = 65
        '
        'lbhhDA
        '
        Me.lbhhDA.AutoSize = False
        Me.lbhhDA.BackColor = System.Drawing.Color.Transparent
        Me.lbhhDA.Location = New System.Drawing.Point(4, 4)
        Me.lbhhDA.Name = "lbhhda"
        Me.lbhhDA.NTSDbField = ""
        Me.lbhhDA.Size = New System.Drawing.Size(128, 20)
        Me.lbhhDA.NTSBordeStyle = NTSLabel.NTSBorderStyle.FixedSingle
        Me.lbhhDA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbhhDA.TabIndex = 12
        Me.lbhhDA.Text = "Numero DA"
        Me.lbhhDA.UseMnemonic = False
        '
        'edhhDA
        '
        Me.edhhDA.Cursor = System.Windows.Forms.Cursors.Default
        Me.edhhDA.Location = New System.Drawing.Point(136, 4)
        Me.edhhDA.Name = "edhhda"
        Me.edhhDA.NTSDbField = ""
        Me.edhhDA.NTSForzaVisZoom = False
        Me.edhhDA.NTSOldValue = ""
        Me.edhhDA.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edhhDA.Properties.Appearance.Options.UseBackColor = True
        Me.edhhDA.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edhhDA.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edhhDA.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edhhDA.Properties.MaxLength = 65536
        Me.edhhDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edhhDA.Size = New System.Drawing.Size(150, 20)
        Me.edhhDA.TabIndex = 65
        '
        'lbhhCMRNumero
        '
        Me.lbhhCMRNumero.AutoSize = False
        Me.lbhhCMRNumero.BackColor = System.Drawing.Color.Transparent
        Me.lbhhCMRNumero.Location = New System.Drawing.Point(4, 4)
        Me.lbhhCMRNumero.Name = "lbhhCMRNumero"
        Me.lbhhCMRNumero.NTSDbField = ""
        Me.lbhhCMRNumero.Size = New System.Drawing.Size(128, 20)
        Me.lbhhCMRNumero.TabIndex = 12
        Me.lbhhCMRNumero.NTSBordeStyle = NTSLabel.NTSBorderStyle.FixedSingle
        Me.lbhhCMRNumero.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbhhCMRNumero.Text = "Numero CMR"
        Me.lbhhCMRNumero.UseMnemonic = False
        '
        'edhhCMRNumero
        '
        Me.edhhCMRNumero.Cursor = System.Windows.Forms.Cursors.Default
        Me.edhhCMRNumero.Location = New System.Drawing.Point(136, 4)
        Me.edhhCMRNumero.Name = "edhhCMRNumero"
        Me.edhhCMRNumero.NTSDbField = ""
        Me.edhhCMRNumero.NTSForzaVisZoom = False
        Me.edhhCMRNumero.NTSOldValue = ""
        Me.edhhCMRNumero.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edhhCMRNumero.Properties.Appearance.Options.UseBackColor = True
        Me.edhhCMRNumero.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edhhCMRNumero.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edhhCMRNumero.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edhhCMRNumero.Properties.MaxLength = 65536
        Me.edhhCMRNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edhhCMRNumero.Size = New System.Drawing.Size(150, 20)
        Me.edhhCMRNumero.TabIndex = 65
        '
        'fmPage1_top
        '
        Me.fmPage1_top.Controls.Add(Me.lbhhDA)
        Me.fmPage1_top.Controls.Add(Me.lbhhDAA)
        Me.fmPage1_top.Controls.Add(Me.edhhDA)
        Me.fmPage1_top.Controls.Add(Me.edhhDAA)
        Me.fmPage1_top.Controls.Add(Me.lbhhCMRNumero)
        Me.fmPage1_top.Controls.Add(Me.edhhCMRNumero)
        '
        'FROVEFIDO
        '
        CType(Me.edhhDAA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edhhDA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edhhCMRNumero.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class

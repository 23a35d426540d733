Partial Class FRM15ARTI
    Inherits SytaVan.FRM__CHIL
    Private Sub InitializeComponentPart5()
        '
        'edAr_hhnumcertDOP
        '
        Me.edAr_hhnumcertDOP.NTSForzaVisZoom = False
        Me.edAr_hhnumcertDOP.NTSOldValue = ""
        Me.edAr_hhnumcertDOP.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhnumcertDOP.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhnumcertDOP.Properties.AutoHeight = False
        Me.edAr_hhnumcertDOP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhnumcertDOP.Properties.MaxLength = 65536
        Me.edAr_hhnumcertDOP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhnumcertDOP.Size = New System.Drawing.Size(173, 20)
        Me.edAr_hhnumcertDOP.TabIndex = 692
        '
        'lbAr_hhNumcertDOP
        '
        Me.lbAr_hhNumcertDOP.AutoSize = True
        Me.lbAr_hhNumcertDOP.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhNumcertDOP.Location = New System.Drawing.Point(18, 110)
        Me.lbAr_hhNumcertDOP.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhNumcertDOP.Name = "lbAr_hhNumcertDOP"
        Me.lbAr_hhNumcertDOP.NTSDbField = ""
        Me.lbAr_hhNumcertDOP.Size = New System.Drawing.Size(96, 13)
        Me.lbAr_hhNumcertDOP.TabIndex = 691
        Me.lbAr_hhNumcertDOP.Text = "Numero Cert. DOP"
        Me.lbAr_hhNumcertDOP.Tooltip = ""
        Me.lbAr_hhNumcertDOP.UseMnemonic = False
        '
        'edAr_hhorigineuve
        '
        Me.edAr_hhorigineuve.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhorigineuve.Location = New System.Drawing.Point(126, 57)
        Me.edAr_hhorigineuve.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhorigineuve.Name = "edAr_hhorigineuve"
        Me.edAr_hhorigineuve.NTSDbField = ""
        Me.edAr_hhorigineuve.NTSForzaVisZoom = False
        Me.edAr_hhorigineuve.NTSOldValue = ""
        Me.edAr_hhorigineuve.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhorigineuve.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhorigineuve.Properties.AutoHeight = False
        Me.edAr_hhorigineuve.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhorigineuve.Properties.MaxLength = 65536
        Me.edAr_hhorigineuve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhorigineuve.Size = New System.Drawing.Size(81, 20)
        Me.edAr_hhorigineuve.TabIndex = 690
        '
        'lbAr_hhorigineuve
        '
        Me.lbAr_hhorigineuve.AutoSize = True
        Me.lbAr_hhorigineuve.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhorigineuve.Location = New System.Drawing.Point(18, 60)
        Me.lbAr_hhorigineuve.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhorigineuve.Name = "lbAr_hhorigineuve"
        Me.lbAr_hhorigineuve.NTSDbField = ""
        Me.lbAr_hhorigineuve.Size = New System.Drawing.Size(63, 13)
        Me.lbAr_hhorigineuve.TabIndex = 689
        Me.lbAr_hhorigineuve.Text = "Origine Uve"
        Me.lbAr_hhorigineuve.Tooltip = ""
        Me.lbAr_hhorigineuve.UseMnemonic = False
        '
        'edAr_hhmassavolumica
        '
        Me.edAr_hhmassavolumica.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhmassavolumica.Location = New System.Drawing.Point(126, 205)
        Me.edAr_hhmassavolumica.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhmassavolumica.Name = "edAr_hhmassavolumica"
        Me.edAr_hhmassavolumica.NTSDbField = ""
        Me.edAr_hhmassavolumica.NTSFormat = "0"
        Me.edAr_hhmassavolumica.NTSForzaVisZoom = False
        Me.edAr_hhmassavolumica.NTSOldValue = ""
        Me.edAr_hhmassavolumica.Properties.Appearance.Options.UseTextOptions = True
        Me.edAr_hhmassavolumica.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAr_hhmassavolumica.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhmassavolumica.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhmassavolumica.Properties.AutoHeight = False
        Me.edAr_hhmassavolumica.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhmassavolumica.Properties.MaxLength = 65536
        Me.edAr_hhmassavolumica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhmassavolumica.Size = New System.Drawing.Size(81, 20)
        Me.edAr_hhmassavolumica.TabIndex = 687
        '
        'lbAr_hhmassavolumica
        '
        Me.lbAr_hhmassavolumica.AutoSize = True
        Me.lbAr_hhmassavolumica.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhmassavolumica.Location = New System.Drawing.Point(18, 208)
        Me.lbAr_hhmassavolumica.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhmassavolumica.Name = "lbAr_hhmassavolumica"
        Me.lbAr_hhmassavolumica.NTSDbField = ""
        Me.lbAr_hhmassavolumica.Size = New System.Drawing.Size(72, 13)
        Me.lbAr_hhmassavolumica.TabIndex = 688
        Me.lbAr_hhmassavolumica.Text = "Massa Volum."
        Me.lbAr_hhmassavolumica.Tooltip = ""
        Me.lbAr_hhmassavolumica.UseMnemonic = False
        '
        'edAr_hhpercannata
        '
        Me.edAr_hhpercannata.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhpercannata.Location = New System.Drawing.Point(217, 82)
        Me.edAr_hhpercannata.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhpercannata.Name = "edAr_hhpercannata"
        Me.edAr_hhpercannata.NTSDbField = ""
        Me.edAr_hhpercannata.NTSFormat = "0"
        Me.edAr_hhpercannata.NTSForzaVisZoom = False
        Me.edAr_hhpercannata.NTSOldValue = ""
        Me.edAr_hhpercannata.Properties.Appearance.Options.UseTextOptions = True
        Me.edAr_hhpercannata.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAr_hhpercannata.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhpercannata.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhpercannata.Properties.AutoHeight = False
        Me.edAr_hhpercannata.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhpercannata.Properties.MaxLength = 65536
        Me.edAr_hhpercannata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhpercannata.Size = New System.Drawing.Size(81, 20)
        Me.edAr_hhpercannata.TabIndex = 685
        '
        'lbAr_hhaltrevarieta
        '
        Me.lbAr_hhaltrevarieta.AutoSize = True
        Me.lbAr_hhaltrevarieta.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhaltrevarieta.Location = New System.Drawing.Point(18, 183)
        Me.lbAr_hhaltrevarieta.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhaltrevarieta.Name = "lbAr_hhaltrevarieta"
        Me.lbAr_hhaltrevarieta.NTSDbField = ""
        Me.lbAr_hhaltrevarieta.Size = New System.Drawing.Size(67, 13)
        Me.lbAr_hhaltrevarieta.TabIndex = 650
        Me.lbAr_hhaltrevarieta.Text = "Altre Varietà"
        Me.lbAr_hhaltrevarieta.Tooltip = ""
        Me.lbAr_hhaltrevarieta.UseMnemonic = False
        '
        'NtsTabPage4
        '
        Me.NtsTabPage4.AllowDrop = True
        Me.NtsTabPage4.Controls.Add(Me.pnTabpag4)
        Me.NtsTabPage4.Enable = True
        Me.NtsTabPage4.Margin = New System.Windows.Forms.Padding(5)
        Me.NtsTabPage4.Name = "NtsTabPage4"
        Me.NtsTabPage4.Size = New System.Drawing.Size(844, 409)
        Me.NtsTabPage4.Text = "Telem. Menzioni Tradizionali"
        '
        'pnTabpag4
        '
        Me.pnTabpag4.AllowDrop = True
        Me.pnTabpag4.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag4.Appearance.Options.UseBackColor = True
        Me.pnTabpag4.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag4.Controls.Add(Me.grMenzioniTradizionali)
        Me.pnTabpag4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag4.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag4.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnTabpag4.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnTabpag4.Margin = New System.Windows.Forms.Padding(5)
        Me.pnTabpag4.Name = "pnTabpag4"
        Me.pnTabpag4.NTSActiveTrasparency = True
        Me.pnTabpag4.Size = New System.Drawing.Size(844, 409)
        Me.pnTabpag4.TabIndex = 0
        '
        'grMenzioniTradizionali
        '
        Me.grMenzioniTradizionali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grMenzioniTradizionali.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grMenzioniTradizionali.EmbeddedNavigator.Name = ""
        Me.grMenzioniTradizionali.Location = New System.Drawing.Point(0, 0)
        Me.grMenzioniTradizionali.MainView = Me.grvMenzioniTradizionali
        Me.grMenzioniTradizionali.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grMenzioniTradizionali.Name = "grMenzioniTradizionali"
        Me.grMenzioniTradizionali.Size = New System.Drawing.Size(844, 409)
        Me.grMenzioniTradizionali.TabIndex = 642
        Me.grMenzioniTradizionali.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvMenzioniTradizionali})
        '
        'grvMenzioniTradizionali
        '
        Me.grvMenzioniTradizionali.ActiveFilterEnabled = False
        Me.grvMenzioniTradizionali.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.mt_codart, Me.mt_codhhmt, Me.xx_deshhmt})
        Me.grvMenzioniTradizionali.Enabled = True
        Me.grvMenzioniTradizionali.GridControl = Me.grMenzioniTradizionali
        Me.grvMenzioniTradizionali.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        Me.grvMenzioniTradizionali.MinRowHeight = 14
        Me.grvMenzioniTradizionali.Name = "grvMenzioniTradizionali"
        Me.grvMenzioniTradizionali.NTSAllowDelete = True
        Me.grvMenzioniTradizionali.NTSAllowInsert = True
        Me.grvMenzioniTradizionali.NTSAllowUpdate = True
        Me.grvMenzioniTradizionali.NTSMenuContext = Nothing
        Me.grvMenzioniTradizionali.OptionsCustomization.AllowRowSizing = True
        Me.grvMenzioniTradizionali.OptionsFilter.AllowFilterEditor = False
        Me.grvMenzioniTradizionali.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvMenzioniTradizionali.OptionsNavigation.UseTabKey = False
        Me.grvMenzioniTradizionali.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvMenzioniTradizionali.OptionsView.ColumnAutoWidth = False
        Me.grvMenzioniTradizionali.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvMenzioniTradizionali.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvMenzioniTradizionali.OptionsView.ShowGroupPanel = False
        Me.grvMenzioniTradizionali.RowHeight = 14
        '
        'mt_codart
        '
        Me.mt_codart.AppearanceCell.Options.UseBackColor = True
        Me.mt_codart.AppearanceCell.Options.UseTextOptions = True
        Me.mt_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mt_codart.Caption = "Articolo"
        Me.mt_codart.Enabled = True
        Me.mt_codart.FieldName = "mt_codart"
        Me.mt_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mt_codart.Name = "mt_codart"
        Me.mt_codart.NTSRepositoryComboBox = Nothing
        Me.mt_codart.NTSRepositoryItemCheck = Nothing
        Me.mt_codart.NTSRepositoryItemMemo = Nothing
        Me.mt_codart.NTSRepositoryItemText = Nothing
        Me.mt_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.mt_codart.OptionsFilter.AllowFilter = False
        Me.mt_codart.Visible = True
        Me.mt_codart.VisibleIndex = 0
        Me.mt_codart.Width = 92
        '
        'mt_codhhmt
        '
        Me.mt_codhhmt.AppearanceCell.Options.UseBackColor = True
        Me.mt_codhhmt.AppearanceCell.Options.UseTextOptions = True
        Me.mt_codhhmt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mt_codhhmt.Caption = "Cod.Menzione"
        Me.mt_codhhmt.Enabled = True
        Me.mt_codhhmt.FieldName = "mt_codhhmt"
        Me.mt_codhhmt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mt_codhhmt.Name = "mt_codhhmt"
        Me.mt_codhhmt.NTSRepositoryComboBox = Nothing
        Me.mt_codhhmt.NTSRepositoryItemCheck = Nothing
        Me.mt_codhhmt.NTSRepositoryItemMemo = Nothing
        Me.mt_codhhmt.NTSRepositoryItemText = Nothing
        Me.mt_codhhmt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.mt_codhhmt.OptionsFilter.AllowFilter = False
        Me.mt_codhhmt.Visible = True
        Me.mt_codhhmt.VisibleIndex = 1
        Me.mt_codhhmt.Width = 125
        '
        'xx_deshhmt
        '
        Me.xx_deshhmt.AppearanceCell.Options.UseBackColor = True
        Me.xx_deshhmt.AppearanceCell.Options.UseTextOptions = True
        Me.xx_deshhmt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_deshhmt.Caption = "Des.Menzione"
        Me.xx_deshhmt.Enabled = True
        Me.xx_deshhmt.FieldName = "xx_deshhmt"
        Me.xx_deshhmt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_deshhmt.Name = "xx_deshhmt"
        Me.xx_deshhmt.NTSRepositoryComboBox = Nothing
        Me.xx_deshhmt.NTSRepositoryItemCheck = Nothing
        Me.xx_deshhmt.NTSRepositoryItemMemo = Nothing
        Me.xx_deshhmt.NTSRepositoryItemText = Nothing
        Me.xx_deshhmt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_deshhmt.OptionsFilter.AllowFilter = False
        Me.xx_deshhmt.Visible = True
        Me.xx_deshhmt.VisibleIndex = 2
        Me.xx_deshhmt.Width = 430
        '
        'NtsTabPage5
        '
        Me.NtsTabPage5.AllowDrop = True
        Me.NtsTabPage5.Controls.Add(Me.pnTabpag5)
        Me.NtsTabPage5.Enable = True
        Me.NtsTabPage5.Margin = New System.Windows.Forms.Padding(5)
        Me.NtsTabPage5.Name = "NtsTabPage5"
        Me.NtsTabPage5.Size = New System.Drawing.Size(844, 409)
        Me.NtsTabPage5.Text = "Telem. Varietà"
        '
        'pnTabpag5
        '
        Me.pnTabpag5.AllowDrop = True
        Me.pnTabpag5.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag5.Appearance.Options.UseBackColor = True
        Me.pnTabpag5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag5.Controls.Add(Me.grVarieta)
        Me.pnTabpag5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag5.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag5.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnTabpag5.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnTabpag5.Margin = New System.Windows.Forms.Padding(5)
        Me.pnTabpag5.Name = "pnTabpag5"
        Me.pnTabpag5.NTSActiveTrasparency = True
        Me.pnTabpag5.Size = New System.Drawing.Size(844, 409)
        Me.pnTabpag5.TabIndex = 0
        '
        'grVarieta
        '
        Me.grVarieta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grVarieta.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grVarieta.EmbeddedNavigator.Name = ""
        Me.grVarieta.Location = New System.Drawing.Point(0, 0)
        Me.grVarieta.MainView = Me.grvVarieta
        Me.grVarieta.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grVarieta.Name = "grVarieta"
        Me.grVarieta.Size = New System.Drawing.Size(844, 409)
        Me.grVarieta.TabIndex = 643
        Me.grVarieta.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVarieta})
        '
        'grvVarieta
        '
        Me.grvVarieta.ActiveFilterEnabled = False
        Me.grvVarieta.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.vr_codart, Me.vr_codhhvr, Me.xx_deshhvr, Me.vr_percentuale})
        Me.grvVarieta.Enabled = True
        Me.grvVarieta.GridControl = Me.grVarieta
        Me.grvVarieta.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        Me.grvVarieta.MinRowHeight = 14
        Me.grvVarieta.Name = "grvVarieta"
        Me.grvVarieta.NTSAllowDelete = True
        Me.grvVarieta.NTSAllowInsert = True
        Me.grvVarieta.NTSAllowUpdate = True
        Me.grvVarieta.NTSMenuContext = Nothing
        Me.grvVarieta.OptionsCustomization.AllowRowSizing = True
        Me.grvVarieta.OptionsFilter.AllowFilterEditor = False
        Me.grvVarieta.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvVarieta.OptionsNavigation.UseTabKey = False
        Me.grvVarieta.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvVarieta.OptionsView.ColumnAutoWidth = False
        Me.grvVarieta.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvVarieta.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVarieta.OptionsView.ShowGroupPanel = False
        Me.grvVarieta.RowHeight = 14
        '
        'vr_codart
        '
        Me.vr_codart.AppearanceCell.Options.UseBackColor = True
        Me.vr_codart.AppearanceCell.Options.UseTextOptions = True
        Me.vr_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vr_codart.Caption = "Articolo"
        Me.vr_codart.Enabled = True
        Me.vr_codart.FieldName = "vr_codart"
        Me.vr_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vr_codart.Name = "vr_codart"
        Me.vr_codart.NTSRepositoryComboBox = Nothing
        Me.vr_codart.NTSRepositoryItemCheck = Nothing
        Me.vr_codart.NTSRepositoryItemMemo = Nothing
        Me.vr_codart.NTSRepositoryItemText = Nothing
        Me.vr_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.vr_codart.OptionsFilter.AllowFilter = False
        Me.vr_codart.Visible = True
        Me.vr_codart.VisibleIndex = 0
        Me.vr_codart.Width = 92
        '
        'vr_codhhvr
        '
        Me.vr_codhhvr.AppearanceCell.Options.UseBackColor = True
        Me.vr_codhhvr.AppearanceCell.Options.UseTextOptions = True
        Me.vr_codhhvr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vr_codhhvr.Caption = "Cod.Varietà"
        Me.vr_codhhvr.Enabled = True
        Me.vr_codhhvr.FieldName = "vr_codhhvr"
        Me.vr_codhhvr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vr_codhhvr.Name = "vr_codhhvr"
        Me.vr_codhhvr.NTSRepositoryComboBox = Nothing
        Me.vr_codhhvr.NTSRepositoryItemCheck = Nothing
        Me.vr_codhhvr.NTSRepositoryItemMemo = Nothing
        Me.vr_codhhvr.NTSRepositoryItemText = Nothing
        Me.vr_codhhvr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.vr_codhhvr.OptionsFilter.AllowFilter = False
        Me.vr_codhhvr.Visible = True
        Me.vr_codhhvr.VisibleIndex = 1
        Me.vr_codhhvr.Width = 125
        '
        'xx_deshhvr
        '
        Me.xx_deshhvr.AppearanceCell.Options.UseBackColor = True
        Me.xx_deshhvr.AppearanceCell.Options.UseTextOptions = True
        Me.xx_deshhvr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_deshhvr.Caption = "Des.Varietà"
        Me.xx_deshhvr.Enabled = True
        Me.xx_deshhvr.FieldName = "xx_deshhvr"
        Me.xx_deshhvr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_deshhvr.Name = "xx_deshhvr"
        Me.xx_deshhvr.NTSRepositoryComboBox = Nothing
        Me.xx_deshhvr.NTSRepositoryItemCheck = Nothing
        Me.xx_deshhvr.NTSRepositoryItemMemo = Nothing
        Me.xx_deshhvr.NTSRepositoryItemText = Nothing
        Me.xx_deshhvr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_deshhvr.OptionsFilter.AllowFilter = False
        Me.xx_deshhvr.Visible = True
        Me.xx_deshhvr.VisibleIndex = 2
        Me.xx_deshhvr.Width = 430
        '
        'vr_percentuale
        '
        Me.vr_percentuale.AppearanceCell.Options.UseBackColor = True
        Me.vr_percentuale.AppearanceCell.Options.UseTextOptions = True
        Me.vr_percentuale.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vr_percentuale.Caption = "Percentuale"
        Me.vr_percentuale.Enabled = True
        Me.vr_percentuale.FieldName = "vr_percentuale"
        Me.vr_percentuale.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vr_percentuale.Name = "vr_percentuale"
        Me.vr_percentuale.NTSRepositoryComboBox = Nothing
        Me.vr_percentuale.NTSRepositoryItemCheck = Nothing
        Me.vr_percentuale.NTSRepositoryItemMemo = Nothing
        Me.vr_percentuale.NTSRepositoryItemText = Nothing
        Me.vr_percentuale.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.vr_percentuale.OptionsFilter.AllowFilter = False
        Me.vr_percentuale.Visible = True
        Me.vr_percentuale.VisibleIndex = 3
        Me.vr_percentuale.Width = 125
        '
        'NtsTabPage6
        '
        Me.NtsTabPage6.AllowDrop = True
        Me.NtsTabPage6.Controls.Add(Me.pnTabpag6)
        Me.NtsTabPage6.Enable = True
        Me.NtsTabPage6.Margin = New System.Windows.Forms.Padding(5)
        Me.NtsTabPage6.Name = "NtsTabPage6"
        Me.NtsTabPage6.Size = New System.Drawing.Size(844, 409)
        Me.NtsTabPage6.Text = "Telem. Paesi provenienza"
        '
        'pnTabpag6
        '
        Me.pnTabpag6.AllowDrop = True
        Me.pnTabpag6.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag6.Appearance.Options.UseBackColor = True
        Me.pnTabpag6.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag6.Controls.Add(Me.grPaesiProvenienza)
        Me.pnTabpag6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag6.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag6.Margin = New System.Windows.Forms.Padding(5)
        Me.pnTabpag6.Name = "pnTabpag6"
        Me.pnTabpag6.NTSActiveTrasparency = True
        Me.pnTabpag6.Size = New System.Drawing.Size(844, 409)
        Me.pnTabpag6.TabIndex = 0
        '
        'grPaesiProvenienza
        '
        Me.grPaesiProvenienza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grPaesiProvenienza.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grPaesiProvenienza.EmbeddedNavigator.Name = ""
        Me.grPaesiProvenienza.Location = New System.Drawing.Point(0, 0)
        Me.grPaesiProvenienza.MainView = Me.grvPaesiProvenienza
        Me.grPaesiProvenienza.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grPaesiProvenienza.Name = "grPaesiProvenienza"
        Me.grPaesiProvenienza.Size = New System.Drawing.Size(844, 409)
        Me.grPaesiProvenienza.TabIndex = 644
        Me.grPaesiProvenienza.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvPaesiProvenienza})
        '
        'grvPaesiProvenienza
        '
        Me.grvPaesiProvenienza.ActiveFilterEnabled = False
        Me.grvPaesiProvenienza.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.pp_codart, Me.pp_codhhpp})
        Me.grvPaesiProvenienza.Enabled = True
        Me.grvPaesiProvenienza.GridControl = Me.grPaesiProvenienza
        Me.grvPaesiProvenienza.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        Me.grvPaesiProvenienza.MinRowHeight = 14
        Me.grvPaesiProvenienza.Name = "grvPaesiProvenienza"
        Me.grvPaesiProvenienza.NTSAllowDelete = True
        Me.grvPaesiProvenienza.NTSAllowInsert = True
        Me.grvPaesiProvenienza.NTSAllowUpdate = True
        Me.grvPaesiProvenienza.NTSMenuContext = Nothing
        Me.grvPaesiProvenienza.OptionsCustomization.AllowRowSizing = True
        Me.grvPaesiProvenienza.OptionsFilter.AllowFilterEditor = False
        Me.grvPaesiProvenienza.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvPaesiProvenienza.OptionsNavigation.UseTabKey = False
        Me.grvPaesiProvenienza.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvPaesiProvenienza.OptionsView.ColumnAutoWidth = False
        Me.grvPaesiProvenienza.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvPaesiProvenienza.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvPaesiProvenienza.OptionsView.ShowGroupPanel = False
        Me.grvPaesiProvenienza.RowHeight = 14
        '
        'pp_codart
        '
        Me.pp_codart.AppearanceCell.Options.UseBackColor = True
        Me.pp_codart.AppearanceCell.Options.UseTextOptions = True
        Me.pp_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.pp_codart.Caption = "Articolo"
        Me.pp_codart.Enabled = True
        Me.pp_codart.FieldName = "pp_codart"
        Me.pp_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pp_codart.Name = "pp_codart"
        Me.pp_codart.NTSRepositoryComboBox = Nothing
        Me.pp_codart.NTSRepositoryItemCheck = Nothing
        Me.pp_codart.NTSRepositoryItemMemo = Nothing
        Me.pp_codart.NTSRepositoryItemText = Nothing
        Me.pp_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pp_codart.OptionsFilter.AllowFilter = False
        Me.pp_codart.Visible = True
        Me.pp_codart.VisibleIndex = 0
        Me.pp_codart.Width = 92
        '
        'pp_codhhpp
        '
        Me.pp_codhhpp.AppearanceCell.Options.UseBackColor = True
        Me.pp_codhhpp.AppearanceCell.Options.UseTextOptions = True
        Me.pp_codhhpp.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.pp_codhhpp.Caption = "Cod.Paese"
        Me.pp_codhhpp.Enabled = True
        Me.pp_codhhpp.FieldName = "pp_codhhpp"
        Me.pp_codhhpp.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pp_codhhpp.Name = "pp_codhhpp"
        Me.pp_codhhpp.NTSRepositoryComboBox = Nothing
        Me.pp_codhhpp.NTSRepositoryItemCheck = Nothing
        Me.pp_codhhpp.NTSRepositoryItemMemo = Nothing
        Me.pp_codhhpp.NTSRepositoryItemText = Nothing
        Me.pp_codhhpp.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pp_codhhpp.OptionsFilter.AllowFilter = False
        Me.pp_codhhpp.Visible = True
        Me.pp_codhhpp.VisibleIndex = 1
        Me.pp_codhhpp.Width = 125
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbSalva, Me.tlbRipristina, Me.tlbRecordCancella, Me.tlbRecordRipristina, Me.tlbGuida, Me.tlbEsci})
        Me.NtsBarManager1.MaxItemId = 16
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRecordCancella, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRecordRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.GlyphPath = ""
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.GlyphPath = ""
        Me.tlbRipristina.Id = 3
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbRecordCancella
        '
        Me.tlbRecordCancella.Caption = "Cancella riga"
        Me.tlbRecordCancella.GlyphPath = ""
        Me.tlbRecordCancella.Id = 9
        Me.tlbRecordCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys))
        Me.tlbRecordCancella.Name = "tlbRecordCancella"
        Me.tlbRecordCancella.Visible = True
        '
        'tlbRecordRipristina
        '
        Me.tlbRecordRipristina.Caption = "Ripristina riga"
        Me.tlbRecordRipristina.GlyphPath = ""
        Me.tlbRecordRipristina.Id = 10
        Me.tlbRecordRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys))
        Me.tlbRecordRipristina.Name = "tlbRecordRipristina"
        Me.tlbRecordRipristina.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.GlyphPath = ""
        Me.tlbGuida.Id = 9
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.GlyphPath = ""
        Me.tlbEsci.Id = 10
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'barDockControlTop
        '
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(5)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(5)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(5)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(5)
        '
        'pn15Gradi
        '
        Me.pn15Gradi.AllowDrop = True
        Me.pn15Gradi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pn15Gradi.Appearance.Options.UseBackColor = True
        Me.pn15Gradi.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pn15Gradi.Controls.Add(Me.tsArti)
        Me.pn15Gradi.Cursor = System.Windows.Forms.Cursors.Default
        Me.pn15Gradi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pn15Gradi.Location = New System.Drawing.Point(0, 24)
        Me.pn15Gradi.Margin = New System.Windows.Forms.Padding(5)
        Me.pn15Gradi.Name = "pn15Gradi"
        Me.pn15Gradi.NTSActiveTrasparency = True
        Me.pn15Gradi.Size = New System.Drawing.Size(853, 439)
        Me.pn15Gradi.TabIndex = 4
        Me.pn15Gradi.Text = "NtsPanel1"
        '
        'fmIdTelematico
        '
        Me.fmIdTelematico.AllowDrop = True
        Me.fmIdTelematico.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmIdTelematico.Appearance.Options.UseBackColor = True
        Me.fmIdTelematico.Controls.Add(Me.edAr_hhidtelematico)
        Me.fmIdTelematico.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmIdTelematico.Location = New System.Drawing.Point(21, 309)
        Me.fmIdTelematico.Margin = New System.Windows.Forms.Padding(5)
        Me.fmIdTelematico.Name = "fmIdTelematico"
        Me.fmIdTelematico.Size = New System.Drawing.Size(278, 66)
        Me.fmIdTelematico.TabIndex = 703
        Me.fmIdTelematico.Text = "ID TELEMATICO"
        '
        'edAr_hhidtelematico
        '
        Me.edAr_hhidtelematico.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhidtelematico.Location = New System.Drawing.Point(7, 32)
        Me.edAr_hhidtelematico.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhidtelematico.Name = "edAr_hhidtelematico"
        Me.edAr_hhidtelematico.NTSDbField = ""
        Me.edAr_hhidtelematico.NTSForzaVisZoom = False
        Me.edAr_hhidtelematico.NTSOldValue = ""
        Me.edAr_hhidtelematico.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhidtelematico.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhidtelematico.Properties.AutoHeight = False
    End Sub
End Class

Partial Class FRM15HHRA
 Inherits SytaVan.FRM__CHIL

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Utilizzare Progettazione Windows Form per modificare questa procedura.
    'Non modificarla mediante l'editor del codice.
    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.NtsBarManager1 = New SytaVan.NTSBarManager
        Me.tlbMain = New SytaVan.NTSBar
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem
        Me.tlbSalva = New SytaVan.NTSBarButtonItem
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem
        Me.tlbCancella = New SytaVan.NTSBarButtonItem
        Me.tlbZoom = New SytaVan.NTSBarButtonItem
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem
        Me.tlbStampa = New SytaVan.NTSBarButtonItem
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem
        Me.tlbGuida = New SytaVan.NTSBarButtonItem
        Me.tlbEsci = New SytaVan.NTSBarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.grTabe = New SytaVan.NTSGrid
        Me.grvTabe = New SytaVan.NTSGridView
        Me.tb_codhhra = New SytaVan.NTSGridColumn
        Me.tb_deshhra = New SytaVan.NTSGridColumn
        Me.tb_local = New SytaVan.NTSGridColumn
        Me.tb_indir = New SytaVan.NTSGridColumn
        Me.tb_cap = New SytaVan.NTSGridColumn
        Me.tb_prov = New SytaVan.NTSGridColumn
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbGuida, Me.tlbEsci, Me.tlbZoom, Me.tlbStrumenti, Me.tlbImpostaStampante})
        Me.NtsBarManager1.MaxItemId = 17
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbNuovo
        '
        Me.tlbNuovo.Caption = "Nuovo"
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Id = 3
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Id = 2
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Id = 13
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Id = 15
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta Stampante"
        Me.tlbImpostaStampante.Id = 16
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Id = 4
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "Stampa video"
        Me.tlbStampaVideo.Id = 5
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Id = 11
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Id = 12
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'grTabe
        '
        Me.grTabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grTabe.EmbeddedNavigator.Name = ""
        Me.grTabe.Location = New System.Drawing.Point(0, 30)
        Me.grTabe.MainView = Me.grvTabe
        Me.grTabe.Name = "grTabe"
        Me.grTabe.Size = New System.Drawing.Size(488, 331)
        Me.grTabe.TabIndex = 5
        Me.grTabe.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTabe})
        '
        'grvTabe
        '
        Me.grvTabe.ActiveFilterEnabled = False
        Me.grvTabe.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.tb_codhhra, Me.tb_deshhra, Me.tb_indir, Me.tb_cap, Me.tb_local, Me.tb_prov})
        Me.grvTabe.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvTabe.Enabled = True
        Me.grvTabe.GridControl = Me.grTabe
        Me.grvTabe.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvTabe.Name = "grvTabe"
        Me.grvTabe.NTSAllowDelete = True
        Me.grvTabe.NTSAllowInsert = True
        Me.grvTabe.NTSAllowUpdate = True
        Me.grvTabe.NTSMenuContext = Nothing
        Me.grvTabe.OptionsCustomization.AllowRowSizing = True
        Me.grvTabe.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvTabe.OptionsNavigation.UseTabKey = False
        Me.grvTabe.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvTabe.OptionsView.ColumnAutoWidth = False
        Me.grvTabe.OptionsView.EnableAppearanceEvenRow = True
        Me.grvTabe.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvTabe.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTabe.OptionsView.ShowGroupPanel = False
        Me.grvTabe.RowHeight = 16
        '
        'tb_codhhra
        '
        Me.tb_codhhra.AppearanceCell.Options.UseBackColor = True
        Me.tb_codhhra.AppearanceCell.Options.UseTextOptions = True
        Me.tb_codhhra.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_codhhra.Caption = "Codice"
        Me.tb_codhhra.Enabled = True
        Me.tb_codhhra.FieldName = "tb_codhhra"
        Me.tb_codhhra.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_codhhra.Name = "tb_codhhra"
        Me.tb_codhhra.NTSRepositoryComboBox = Nothing
        Me.tb_codhhra.NTSRepositoryItemCheck = Nothing
        Me.tb_codhhra.NTSRepositoryItemMemo = Nothing
        Me.tb_codhhra.NTSRepositoryItemText = Nothing
        Me.tb_codhhra.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_codhhra.OptionsFilter.AllowFilter = False
        Me.tb_codhhra.Visible = True
        Me.tb_codhhra.VisibleIndex = 0
        Me.tb_codhhra.Width = 49
        '
        'tb_deshhra
        '
        Me.tb_deshhra.AppearanceCell.Options.UseBackColor = True
        Me.tb_deshhra.AppearanceCell.Options.UseTextOptions = True
        Me.tb_deshhra.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_deshhra.Caption = "Descrizione"
        Me.tb_deshhra.Enabled = True
        Me.tb_deshhra.FieldName = "tb_deshhra"
        Me.tb_deshhra.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_deshhra.Name = "tb_deshhra"
        Me.tb_deshhra.NTSRepositoryComboBox = Nothing
        Me.tb_deshhra.NTSRepositoryItemCheck = Nothing
        Me.tb_deshhra.NTSRepositoryItemMemo = Nothing
        Me.tb_deshhra.NTSRepositoryItemText = Nothing
        Me.tb_deshhra.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_deshhra.OptionsFilter.AllowFilter = False
        Me.tb_deshhra.Visible = True
        Me.tb_deshhra.VisibleIndex = 1
        Me.tb_deshhra.Width = 132
        '
        'tb_indir
        '
        Me.tb_indir.AppearanceCell.Options.UseBackColor = True
        Me.tb_indir.AppearanceCell.Options.UseTextOptions = True
        Me.tb_indir.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_indir.Caption = "Indirzzo"
        Me.tb_indir.Enabled = True
        Me.tb_indir.FieldName = "tb_indir"
        Me.tb_indir.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_indir.Name = "tb_indir"
        Me.tb_indir.NTSRepositoryComboBox = Nothing
        Me.tb_indir.NTSRepositoryItemCheck = Nothing
        Me.tb_indir.NTSRepositoryItemMemo = Nothing
        Me.tb_indir.NTSRepositoryItemText = Nothing
        Me.tb_indir.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_indir.OptionsFilter.AllowFilter = False
        Me.tb_indir.Visible = True
        Me.tb_indir.VisibleIndex = 2
        Me.tb_indir.Width = 49
        '
        'tb_cap
        '
        Me.tb_cap.AppearanceCell.Options.UseBackColor = True
        Me.tb_cap.AppearanceCell.Options.UseTextOptions = True
        Me.tb_cap.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_cap.Caption = "Cap"
        Me.tb_cap.Enabled = True
        Me.tb_cap.FieldName = "tb_cap"
        Me.tb_cap.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_cap.Name = "tb_cap"
        Me.tb_cap.NTSRepositoryComboBox = Nothing
        Me.tb_cap.NTSRepositoryItemCheck = Nothing
        Me.tb_cap.NTSRepositoryItemMemo = Nothing
        Me.tb_cap.NTSRepositoryItemText = Nothing
        Me.tb_cap.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_cap.OptionsFilter.AllowFilter = False
        Me.tb_cap.Visible = True
        Me.tb_cap.VisibleIndex = 3
        Me.tb_cap.Width = 49
        '
        'tb_local
        '
        Me.tb_local.AppearanceCell.Options.UseBackColor = True
        Me.tb_local.AppearanceCell.Options.UseTextOptions = True
        Me.tb_local.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_local.Caption = "Località"
        Me.tb_local.Enabled = True
        Me.tb_local.FieldName = "tb_local"
        Me.tb_local.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_local.Name = "tb_local"
        Me.tb_local.NTSRepositoryComboBox = Nothing
        Me.tb_local.NTSRepositoryItemCheck = Nothing
        Me.tb_local.NTSRepositoryItemMemo = Nothing
        Me.tb_local.NTSRepositoryItemText = Nothing
        Me.tb_local.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_local.OptionsFilter.AllowFilter = False
        Me.tb_local.Visible = True
        Me.tb_local.VisibleIndex = 4
        Me.tb_local.Width = 49
        '
        'tb_prov
        '
        Me.tb_prov.AppearanceCell.Options.UseBackColor = True
        Me.tb_prov.AppearanceCell.Options.UseTextOptions = True
        Me.tb_prov.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_prov.Caption = "Provincia"
        Me.tb_prov.Enabled = True
        Me.tb_prov.FieldName = "tb_prov"
        Me.tb_prov.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_prov.Name = "tb_prov"
        Me.tb_prov.NTSRepositoryComboBox = Nothing
        Me.tb_prov.NTSRepositoryItemCheck = Nothing
        Me.tb_prov.NTSRepositoryItemMemo = Nothing
        Me.tb_prov.NTSRepositoryItemText = Nothing
        Me.tb_prov.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tb_prov.OptionsFilter.AllowFilter = False
        Me.tb_prov.Visible = True
        Me.tb_prov.VisibleIndex = 5
        Me.tb_prov.Width = 49
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'FRM15HHRA
        '
        Me.ClientSize = New System.Drawing.Size(490, 360)
        Me.Controls.Add(Me.grTabe)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15HHRA"
        Me.NTSLastControlFocussed = Me.grTabe
        Me.Text = "CENTRI DI RACCOLTA"
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbImpostaStampante As SytaVan.NTSBarButtonItem
    Public WithEvents grTabe As SytaVan.NTSGrid
    Public WithEvents grvTabe As SytaVan.NTSGridView
    Public WithEvents tb_codhhra As SytaVan.NTSGridColumn
    Public WithEvents tb_deshhra As SytaVan.NTSGridColumn
    Public WithEvents tb_indir As SytaVan.NTSGridColumn
    Public WithEvents tb_cap As SytaVan.NTSGridColumn
    Public WithEvents tb_local As SytaVan.NTSGridColumn
    Public WithEvents tb_prov As SytaVan.NTSGridColumn
    Public WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Public WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
End Class

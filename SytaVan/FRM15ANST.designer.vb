Imports SytaVan.CLN__STD

Partial Class FRM15ANST
    Inherits SytaVan.FRM__CHIL

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere creata e modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    Friend WithEvents cbTipoStampa As SytaVan.NTSComboBox
    Public WithEvents edAConferente As SytaVan.NTSTextBoxNum
    Public WithEvents lbCodUva As SytaVan.NTSLabel
    Public WithEvents edXx_DaConferente As SytaVan.NTSLabel
    Public WithEvents edXx_AConferente As SytaVan.NTSLabel
    Public WithEvents edXx_Coduva As SytaVan.NTSLabel
    Public Overridable Sub InitializeComponent()
        Me.edCodUva = New SytaVan.NTSTextBoxStr
        Me.cbCodSelez = New SytaVan.NTSComboBox
        Me.edDaConferente = New SytaVan.NTSTextBoxNum
        Me.cmdAnnulla = New SytaVan.NTSButton
        Me.cmdOk = New SytaVan.NTSButton
        Me.lbCodSelez = New SytaVan.NTSLabel
        Me.lbTipoStampa = New SytaVan.NTSLabel
        Me.lbAConferente = New SytaVan.NTSLabel
        Me.lbDaConferente = New SytaVan.NTSLabel
        Me.edAConferente = New SytaVan.NTSTextBoxNum
        Me.lbCodUva = New SytaVan.NTSLabel
        Me.edXx_DaConferente = New SytaVan.NTSLabel
        Me.edXx_AConferente = New SytaVan.NTSLabel
        Me.edXx_Coduva = New SytaVan.NTSLabel
        Me.cbTipoStampa = New SytaVan.NTSComboBox
        CType(Me.edCodUva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCodSelez.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDaConferente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAConferente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTipoStampa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'edCodUva
        '
        Me.edCodUva.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCodUva.EditValue = " "
        Me.edCodUva.Location = New System.Drawing.Point(117, 139)
        Me.edCodUva.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edCodUva.Name = "edCodUva"
        Me.edCodUva.NTSDbField = ""
        Me.edCodUva.NTSForzaVisZoom = False
        Me.edCodUva.NTSOldValue = " "
        Me.edCodUva.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edCodUva.Properties.Appearance.Options.UseBackColor = True
        Me.edCodUva.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        CType(Me.edCodUva.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 1
        Me.edCodUva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCodUva.Size = New System.Drawing.Size(162, 22)
        Me.edCodUva.TabIndex = 0
        '
        'cbCodSelez
        '
        Me.cbCodSelez.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbCodSelez.DataSource = Nothing
        Me.cbCodSelez.DisplayMember = ""
        Me.cbCodSelez.Location = New System.Drawing.Point(117, 109)
        Me.cbCodSelez.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cbCodSelez.Name = "cbCodSelez"
        Me.cbCodSelez.NTSDbField = ""
        Me.cbCodSelez.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.cbCodSelez.Properties.Appearance.Options.UseBackColor = True
        Me.cbCodSelez.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbCodSelez.Properties.DropDownRows = 30
        CType(Me.cbCodSelez.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbCodSelez.SelectedValue = ""
        Me.cbCodSelez.Size = New System.Drawing.Size(127, 22)
        Me.cbCodSelez.TabIndex = 0
        Me.cbCodSelez.ValueMember = ""
        '
        'edDaConferente
        '
        Me.edDaConferente.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDaConferente.EditValue = "0"
        Me.edDaConferente.Location = New System.Drawing.Point(117, 47)
        Me.edDaConferente.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edDaConferente.Name = "edDaConferente"
        Me.edDaConferente.NTSDbField = ""
        Me.edDaConferente.NTSFormat = "0"
        Me.edDaConferente.NTSForzaVisZoom = False
        Me.edDaConferente.NTSOldValue = "0"
        Me.edDaConferente.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDaConferente.Properties.Appearance.Options.UseBackColor = True
        Me.edDaConferente.Properties.Appearance.Options.UseTextOptions = True
        Me.edDaConferente.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edDaConferente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edDaConferente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDaConferente.Size = New System.Drawing.Size(127, 22)
        Me.edDaConferente.TabIndex = 0
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(562, 45)
        Me.cmdAnnulla.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(139, 26)
        Me.cmdAnnulla.TabIndex = 1
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'cmdOk
        '
        Me.cmdOk.ImageText = ""
        Me.cmdOk.Location = New System.Drawing.Point(562, 10)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(139, 26)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Text = "&Conferma"
        '
        'lbCodSelez
        '
        Me.lbCodSelez.AutoSize = True
        Me.lbCodSelez.BackColor = System.Drawing.Color.Transparent
        Me.lbCodSelez.Location = New System.Drawing.Point(13, 112)
        Me.lbCodSelez.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbCodSelez.Name = "lbCodSelez"
        Me.lbCodSelez.NTSDbField = ""
        Me.lbCodSelez.Size = New System.Drawing.Size(96, 17)
        Me.lbCodSelez.TabIndex = 3
        Me.lbCodSelez.Text = "Cod. selezione"
        Me.lbCodSelez.Tooltip = ""
        Me.lbCodSelez.UseMnemonic = False
        '
        'lbTipoStampa
        '
        Me.lbTipoStampa.AutoSize = True
        Me.lbTipoStampa.BackColor = System.Drawing.Color.Transparent
        Me.lbTipoStampa.Location = New System.Drawing.Point(13, 20)
        Me.lbTipoStampa.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbTipoStampa.Name = "lbTipoStampa"
        Me.lbTipoStampa.NTSDbField = ""
        Me.lbTipoStampa.Size = New System.Drawing.Size(99, 17)
        Me.lbTipoStampa.TabIndex = 4
        Me.lbTipoStampa.Text = "Tipo di stampa"
        Me.lbTipoStampa.Tooltip = ""
        Me.lbTipoStampa.UseMnemonic = False
        '
        'lbAConferente
        '
        Me.lbAConferente.AutoSize = True
        Me.lbAConferente.BackColor = System.Drawing.Color.Transparent
        Me.lbAConferente.Location = New System.Drawing.Point(13, 81)
        Me.lbAConferente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbAConferente.Name = "lbAConferente"
        Me.lbAConferente.NTSDbField = ""
        Me.lbAConferente.Size = New System.Drawing.Size(85, 17)
        Me.lbAConferente.TabIndex = 5
        Me.lbAConferente.Text = "A conferente"
        Me.lbAConferente.Tooltip = ""
        Me.lbAConferente.UseMnemonic = False
        '
        'lbDaConferente
        '
        Me.lbDaConferente.AutoSize = True
        Me.lbDaConferente.BackColor = System.Drawing.Color.Transparent
        Me.lbDaConferente.Location = New System.Drawing.Point(13, 52)
        Me.lbDaConferente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbDaConferente.Name = "lbDaConferente"
        Me.lbDaConferente.NTSDbField = ""
        Me.lbDaConferente.Size = New System.Drawing.Size(94, 17)
        Me.lbDaConferente.TabIndex = 6
        Me.lbDaConferente.Text = "Da conferente"
        Me.lbDaConferente.Tooltip = ""
        Me.lbDaConferente.UseMnemonic = False
        '
        'edAConferente
        '
        Me.edAConferente.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAConferente.EditValue = "0"
        Me.edAConferente.Location = New System.Drawing.Point(117, 78)
        Me.edAConferente.Margin = New System.Windows.Forms.Padding(4)
        Me.edAConferente.Name = "edAConferente"
        Me.edAConferente.NTSDbField = ""
        Me.edAConferente.NTSFormat = "0"
        Me.edAConferente.NTSForzaVisZoom = False
        Me.edAConferente.NTSOldValue = "0"
        Me.edAConferente.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edAConferente.Properties.Appearance.Options.UseBackColor = True
        Me.edAConferente.Properties.Appearance.Options.UseTextOptions = True
        Me.edAConferente.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAConferente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edAConferente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAConferente.Size = New System.Drawing.Size(127, 22)
        Me.edAConferente.TabIndex = 10
        '
        'lbCodUva
        '
        Me.lbCodUva.AutoSize = True
        Me.lbCodUva.BackColor = System.Drawing.Color.Transparent
        Me.lbCodUva.Location = New System.Drawing.Point(13, 142)
        Me.lbCodUva.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbCodUva.Name = "lbCodUva"
        Me.lbCodUva.NTSDbField = ""
        Me.lbCodUva.Size = New System.Drawing.Size(63, 17)
        Me.lbCodUva.TabIndex = 11
        Me.lbCodUva.Text = "Cod. uva"
        Me.lbCodUva.Tooltip = ""
        Me.lbCodUva.UseMnemonic = False
        '
        'edXx_DaConferente
        '
        Me.edXx_DaConferente.BackColor = System.Drawing.Color.Transparent
        Me.edXx_DaConferente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_DaConferente.Location = New System.Drawing.Point(252, 47)
        Me.edXx_DaConferente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.edXx_DaConferente.Name = "edXx_DaConferente"
        Me.edXx_DaConferente.NTSDbField = ""
        Me.edXx_DaConferente.Size = New System.Drawing.Size(272, 22)
        Me.edXx_DaConferente.TabIndex = 12
        Me.edXx_DaConferente.Text = "Da conferente"
        Me.edXx_DaConferente.Tooltip = ""
        Me.edXx_DaConferente.UseMnemonic = False
        '
        'edXx_AConferente
        '
        Me.edXx_AConferente.BackColor = System.Drawing.Color.Transparent
        Me.edXx_AConferente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_AConferente.Location = New System.Drawing.Point(252, 78)
        Me.edXx_AConferente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.edXx_AConferente.Name = "edXx_AConferente"
        Me.edXx_AConferente.NTSDbField = ""
        Me.edXx_AConferente.Size = New System.Drawing.Size(272, 22)
        Me.edXx_AConferente.TabIndex = 13
        Me.edXx_AConferente.Text = "A conferente"
        Me.edXx_AConferente.Tooltip = ""
        Me.edXx_AConferente.UseMnemonic = False
        '
        'edXx_Coduva
        '
        Me.edXx_Coduva.BackColor = System.Drawing.Color.Transparent
        Me.edXx_Coduva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.edXx_Coduva.Location = New System.Drawing.Point(297, 139)
        Me.edXx_Coduva.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.edXx_Coduva.Name = "edXx_Coduva"
        Me.edXx_Coduva.NTSDbField = ""
        Me.edXx_Coduva.Size = New System.Drawing.Size(227, 22)
        Me.edXx_Coduva.TabIndex = 14
        Me.edXx_Coduva.Text = "Cod uva"
        Me.edXx_Coduva.Tooltip = ""
        Me.edXx_Coduva.UseMnemonic = False
        '
        'cbTipoStampa
        '
        Me.cbTipoStampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTipoStampa.DataSource = Nothing
        Me.cbTipoStampa.DisplayMember = ""
        Me.cbTipoStampa.Location = New System.Drawing.Point(117, 17)
        Me.cbTipoStampa.Name = "cbTipoStampa"
        Me.cbTipoStampa.NTSDbField = ""
        Me.cbTipoStampa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipoStampa.Properties.DropDownRows = 30
        CType(Me.cbTipoStampa.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipoStampa.SelectedValue = ""
        Me.cbTipoStampa.Size = New System.Drawing.Size(257, 22)
        Me.cbTipoStampa.TabIndex = 15
        Me.cbTipoStampa.ValueMember = ""
        '
        'FRM15ANST
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.ClientSize = New System.Drawing.Size(715, 183)
        Me.Controls.Add(Me.cbTipoStampa)
        Me.Controls.Add(Me.lbTipoStampa)
        Me.Controls.Add(Me.edXx_Coduva)
        Me.Controls.Add(Me.edXx_AConferente)
        Me.Controls.Add(Me.edXx_DaConferente)
        Me.Controls.Add(Me.lbCodUva)
        Me.Controls.Add(Me.edCodUva)
        Me.Controls.Add(Me.edAConferente)
        Me.Controls.Add(Me.edDaConferente)
        Me.Controls.Add(Me.lbDaConferente)
        Me.Controls.Add(Me.lbAConferente)
        Me.Controls.Add(Me.lbCodSelez)
        Me.Controls.Add(Me.cbCodSelez)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM15ANST"
        Me.Text = "SELEZIONE STAMPA "
        CType(Me.edCodUva.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCodSelez.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDaConferente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAConferente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipoStampa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents edCodUva As SytaVan.NTSTextBoxStr
    Public WithEvents cbCodSelez As SytaVan.NTSComboBox
    Public WithEvents edDaConferente As SytaVan.NTSTextBoxNum
    Public WithEvents cmdAnnulla As SytaVan.NTSButton
    Public WithEvents cmdOk As SytaVan.NTSButton
    Public WithEvents lbCodSelez As SytaVan.NTSLabel
    Public WithEvents lbTipoStampa As SytaVan.NTSLabel
    Public WithEvents lbAConferente As SytaVan.NTSLabel
    Public WithEvents lbDaConferente As SytaVan.NTSLabel
End Class

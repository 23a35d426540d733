<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLista
    Inherits System.Windows.Forms.Form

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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fLista))
        Me.BN = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.bniConteggio = New System.Windows.Forms.ToolStripLabel()
        Me.bniPrimo = New System.Windows.Forms.ToolStripButton()
        Me.bniPrecedente = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.bniPosizione = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.bniSuccessivo = New System.Windows.Forms.ToolStripButton()
        Me.bniUltimo = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.bniAggiungi = New System.Windows.Forms.ToolStripButton()
        Me.bniElimina = New System.Windows.Forms.ToolStripButton()
        Me.bniModifica = New System.Windows.Forms.ToolStripButton()
        Me.bniRileggi = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.bniAnteprima = New System.Windows.Forms.ToolStripButton()
        Me.bniStampa = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.bniAiuto = New System.Windows.Forms.ToolStripButton()
        Me.miRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAggiungi = New System.Windows.Forms.ToolStripMenuItem()
        Me.miElimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.miModifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.miPrimoRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.miPrecedenteRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSuccessivoRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.miUltimoRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.miGriglia = New System.Windows.Forms.ToolStripMenuItem()
        Me.msTabella = New System.Windows.Forms.MenuStrip()
        Me.dgvLista = New System.Windows.Forms.DataGridView()
        CType(Me.BN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BN.SuspendLayout()
        Me.msTabella.SuspendLayout()
        CType(Me.dgvLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BN
        '
        Me.BN.AddNewItem = Nothing
        Me.BN.CountItem = Me.bniConteggio
        Me.BN.CountItemFormat = "di {0}"
        Me.BN.DeleteItem = Nothing
        Me.BN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bniPrimo, Me.bniPrecedente, Me.BindingNavigatorSeparator, Me.bniPosizione, Me.bniConteggio, Me.BindingNavigatorSeparator1, Me.bniSuccessivo, Me.bniUltimo, Me.BindingNavigatorSeparator2, Me.bniAggiungi, Me.bniElimina, Me.bniModifica, Me.bniRileggi, Me.ToolStripSeparator3, Me.bniAnteprima, Me.bniStampa, Me.ToolStripSeparator1, Me.bniAiuto})
        Me.BN.Location = New System.Drawing.Point(0, 0)
        Me.BN.MoveFirstItem = Me.bniPrimo
        Me.BN.MoveLastItem = Me.bniUltimo
        Me.BN.MoveNextItem = Me.bniSuccessivo
        Me.BN.MovePreviousItem = Me.bniPrecedente
        Me.BN.Name = "BN"
        Me.BN.PositionItem = Me.bniPosizione
        Me.BN.Size = New System.Drawing.Size(461, 25)
        Me.BN.TabIndex = 1
        Me.BN.Text = "BindingNavigator1"
        '
        'bniConteggio
        '
        Me.bniConteggio.Name = "bniConteggio"
        Me.bniConteggio.Size = New System.Drawing.Size(34, 22)
        Me.bniConteggio.Text = "di {0}"
        Me.bniConteggio.ToolTipText = "Numero totale di record"
        '
        'bniPrimo
        '
        Me.bniPrimo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniPrimo.Image = CType(resources.GetObject("bniPrimo.Image"), System.Drawing.Image)
        Me.bniPrimo.Name = "bniPrimo"
        Me.bniPrimo.RightToLeftAutoMirrorImage = True
        Me.bniPrimo.Size = New System.Drawing.Size(23, 22)
        Me.bniPrimo.Text = "Primo"
        '
        'bniPrecedente
        '
        Me.bniPrecedente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniPrecedente.Image = CType(resources.GetObject("bniPrecedente.Image"), System.Drawing.Image)
        Me.bniPrecedente.Name = "bniPrecedente"
        Me.bniPrecedente.RightToLeftAutoMirrorImage = True
        Me.bniPrecedente.Size = New System.Drawing.Size(23, 22)
        Me.bniPrecedente.Text = "Precedente"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'bniPosizione
        '
        Me.bniPosizione.AccessibleName = "Position"
        Me.bniPosizione.AutoSize = False
        Me.bniPosizione.Name = "bniPosizione"
        Me.bniPosizione.Size = New System.Drawing.Size(50, 21)
        Me.bniPosizione.Text = "0"
        Me.bniPosizione.ToolTipText = "Posizione corrente"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'bniSuccessivo
        '
        Me.bniSuccessivo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniSuccessivo.Image = CType(resources.GetObject("bniSuccessivo.Image"), System.Drawing.Image)
        Me.bniSuccessivo.Name = "bniSuccessivo"
        Me.bniSuccessivo.RightToLeftAutoMirrorImage = True
        Me.bniSuccessivo.Size = New System.Drawing.Size(23, 22)
        Me.bniSuccessivo.Text = "Successivo"
        '
        'bniUltimo
        '
        Me.bniUltimo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniUltimo.Image = CType(resources.GetObject("bniUltimo.Image"), System.Drawing.Image)
        Me.bniUltimo.Name = "bniUltimo"
        Me.bniUltimo.RightToLeftAutoMirrorImage = True
        Me.bniUltimo.Size = New System.Drawing.Size(23, 22)
        Me.bniUltimo.Text = "Ultimo"
        Me.bniUltimo.ToolTipText = "Ultimo"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'bniAggiungi
        '
        Me.bniAggiungi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniAggiungi.Image = Global.Accise.Libreria.My.Resources.Resources.imgAggiungi16
        Me.bniAggiungi.Name = "bniAggiungi"
        Me.bniAggiungi.RightToLeftAutoMirrorImage = True
        Me.bniAggiungi.Size = New System.Drawing.Size(23, 22)
        Me.bniAggiungi.Text = "Aggiungi"
        Me.bniAggiungi.ToolTipText = "Aggiungi"
        '
        'bniElimina
        '
        Me.bniElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniElimina.Image = Global.Accise.Libreria.My.Resources.Resources.imgElimina1_16
        Me.bniElimina.Name = "bniElimina"
        Me.bniElimina.RightToLeftAutoMirrorImage = True
        Me.bniElimina.Size = New System.Drawing.Size(23, 22)
        Me.bniElimina.Text = "Elimina"
        Me.bniElimina.ToolTipText = "Elimina"
        '
        'bniModifica
        '
        Me.bniModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniModifica.Image = CType(resources.GetObject("bniModifica.Image"), System.Drawing.Image)
        Me.bniModifica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bniModifica.Name = "bniModifica"
        Me.bniModifica.Size = New System.Drawing.Size(23, 22)
        Me.bniModifica.Text = "Modifica"
        Me.bniModifica.ToolTipText = "Modifica"
        '
        'bniRileggi
        '
        Me.bniRileggi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniRileggi.Image = CType(resources.GetObject("bniRileggi.Image"), System.Drawing.Image)
        Me.bniRileggi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bniRileggi.Name = "bniRileggi"
        Me.bniRileggi.Size = New System.Drawing.Size(23, 22)
        Me.bniRileggi.Text = "Rileggi"
        Me.bniRileggi.ToolTipText = "Rileggi tutti i dati"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'bniAnteprima
        '
        Me.bniAnteprima.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniAnteprima.Image = CType(resources.GetObject("bniAnteprima.Image"), System.Drawing.Image)
        Me.bniAnteprima.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bniAnteprima.Name = "bniAnteprima"
        Me.bniAnteprima.Size = New System.Drawing.Size(23, 22)
        Me.bniAnteprima.Text = "Anteprima"
        Me.bniAnteprima.ToolTipText = "Anteprima di stampa"
        '
        'bniStampa
        '
        Me.bniStampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniStampa.Image = CType(resources.GetObject("bniStampa.Image"), System.Drawing.Image)
        Me.bniStampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bniStampa.Name = "bniStampa"
        Me.bniStampa.Size = New System.Drawing.Size(23, 22)
        Me.bniStampa.Text = "Stampa"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'bniAiuto
        '
        Me.bniAiuto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bniAiuto.Image = CType(resources.GetObject("bniAiuto.Image"), System.Drawing.Image)
        Me.bniAiuto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bniAiuto.Name = "bniAiuto"
        Me.bniAiuto.Size = New System.Drawing.Size(23, 22)
        Me.bniAiuto.Text = "Istruzioni"
        Me.bniAiuto.ToolTipText = "Istruzioni"
        '
        'miRecord
        '
        Me.miRecord.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miAggiungi, Me.miElimina, Me.miModifica, Me.ToolStripSeparator2, Me.miPrimoRecord, Me.miPrecedenteRecord, Me.miSuccessivoRecord, Me.miUltimoRecord, Me.ToolStripMenuItem1, Me.miGriglia})
        Me.miRecord.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.miRecord.MergeIndex = 1
        Me.miRecord.Name = "miRecord"
        Me.miRecord.Size = New System.Drawing.Size(56, 20)
        Me.miRecord.Text = "&Record"
        '
        'miAggiungi
        '
        Me.miAggiungi.Image = Global.Accise.Libreria.My.Resources.Resources.imgNuovo16
        Me.miAggiungi.Name = "miAggiungi"
        Me.miAggiungi.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.miAggiungi.Size = New System.Drawing.Size(152, 22)
        Me.miAggiungi.Text = "&Aggiungi"
        '
        'miElimina
        '
        Me.miElimina.Image = Global.Accise.Libreria.My.Resources.Resources.imgElimina16
        Me.miElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.miElimina.Name = "miElimina"
        Me.miElimina.Size = New System.Drawing.Size(152, 22)
        Me.miElimina.Text = "&Elimina"
        '
        'miModifica
        '
        Me.miModifica.Image = Global.Accise.Libreria.My.Resources.Resources.imgSalva16
        Me.miModifica.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.miModifica.Name = "miModifica"
        Me.miModifica.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.miModifica.Size = New System.Drawing.Size(152, 22)
        Me.miModifica.Text = "&Modifica"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(149, 6)
        '
        'miPrimoRecord
        '
        Me.miPrimoRecord.Image = Global.Accise.Libreria.My.Resources.Resources.imgPrimo16
        Me.miPrimoRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.miPrimoRecord.Name = "miPrimoRecord"
        Me.miPrimoRecord.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.miPrimoRecord.Size = New System.Drawing.Size(152, 22)
        Me.miPrimoRecord.Text = "&Primo"
        '
        'miPrecedenteRecord
        '
        Me.miPrecedenteRecord.Image = Global.Accise.Libreria.My.Resources.Resources.imgPrecedente16
        Me.miPrecedenteRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.miPrecedenteRecord.Name = "miPrecedenteRecord"
        Me.miPrecedenteRecord.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.miPrecedenteRecord.Size = New System.Drawing.Size(152, 22)
        Me.miPrecedenteRecord.Text = "P&recedente"
        '
        'miSuccessivoRecord
        '
        Me.miSuccessivoRecord.Image = Global.Accise.Libreria.My.Resources.Resources.imgSuccessivo16
        Me.miSuccessivoRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.miSuccessivoRecord.Name = "miSuccessivoRecord"
        Me.miSuccessivoRecord.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.miSuccessivoRecord.Size = New System.Drawing.Size(152, 22)
        Me.miSuccessivoRecord.Text = "&Successivo"
        '
        'miUltimoRecord
        '
        Me.miUltimoRecord.Image = Global.Accise.Libreria.My.Resources.Resources.imgUltimo16
        Me.miUltimoRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.miUltimoRecord.Name = "miUltimoRecord"
        Me.miUltimoRecord.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.miUltimoRecord.Size = New System.Drawing.Size(152, 22)
        Me.miUltimoRecord.Text = "&Ultimo"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'miGriglia
        '
        Me.miGriglia.CheckOnClick = True
        Me.miGriglia.Image = Global.Accise.Libreria.My.Resources.Resources.imgGriglia16
        Me.miGriglia.Name = "miGriglia"
        Me.miGriglia.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.miGriglia.Size = New System.Drawing.Size(152, 22)
        Me.miGriglia.Text = "&Foglio dati"
        '
        'msTabella
        '
        Me.msTabella.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miRecord})
        Me.msTabella.Location = New System.Drawing.Point(0, 25)
        Me.msTabella.Name = "msTabella"
        Me.msTabella.Size = New System.Drawing.Size(461, 24)
        Me.msTabella.TabIndex = 8
        Me.msTabella.Text = "MenuStrip1"
        Me.msTabella.Visible = False
        '
        'dgvLista
        '
        Me.dgvLista.AllowUserToAddRows = False
        Me.dgvLista.AllowUserToDeleteRows = False
        Me.dgvLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLista.Location = New System.Drawing.Point(0, 25)
        Me.dgvLista.Name = "dgvLista"
        Me.dgvLista.ReadOnly = True
        Me.dgvLista.RowHeadersVisible = False
        Me.dgvLista.Size = New System.Drawing.Size(461, 241)
        Me.dgvLista.TabIndex = 0
        '
        'fLista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 266)
        Me.Controls.Add(Me.msTabella)
        Me.Controls.Add(Me.dgvLista)
        Me.Controls.Add(Me.BN)
        Me.Name = "fLista"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lista"
        CType(Me.BN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BN.ResumeLayout(False)
        Me.BN.PerformLayout()
        Me.msTabella.ResumeLayout(False)
        Me.msTabella.PerformLayout()
        CType(Me.dgvLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bniConteggio As System.Windows.Forms.ToolStripLabel
    Friend WithEvents bniPrimo As System.Windows.Forms.ToolStripButton
    Friend WithEvents bniPrecedente As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bniPosizione As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bniSuccessivo As System.Windows.Forms.ToolStripButton
    Friend WithEvents bniUltimo As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Protected Friend WithEvents BN As BindingNavigator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents bniAggiungi As System.Windows.Forms.ToolStripButton
    Protected WithEvents bniElimina As System.Windows.Forms.ToolStripButton
    Protected WithEvents bniModifica As System.Windows.Forms.ToolStripButton
    Protected WithEvents bniAiuto As System.Windows.Forms.ToolStripButton
    Protected WithEvents bniRileggi As System.Windows.Forms.ToolStripButton
    Protected WithEvents bniAnteprima As System.Windows.Forms.ToolStripButton
    Protected WithEvents bniStampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents miRecord As ToolStripMenuItem
    Friend WithEvents miAggiungi As ToolStripMenuItem
    Friend WithEvents miElimina As ToolStripMenuItem
    Friend WithEvents miModifica As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents miPrimoRecord As ToolStripMenuItem
    Friend WithEvents miPrecedenteRecord As ToolStripMenuItem
    Friend WithEvents miSuccessivoRecord As ToolStripMenuItem
    Friend WithEvents miUltimoRecord As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents miGriglia As ToolStripMenuItem
    Protected Friend WithEvents msTabella As MenuStrip
    Protected Friend WithEvents dgvLista As DataGridView
    Protected Friend WithEvents BS As BindingSource
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAziendeRecord
    Inherits Libreria.fRecord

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
        Me.AziendaLabel = New System.Windows.Forms.Label()
        Me.DescrizioneLabel = New System.Windows.Forms.Label()
        Me.lbDbAziendaStato = New System.Windows.Forms.Label()
        Me.prbDbAzienda = New System.Windows.Forms.ProgressBar()
        Me.txtAzienda = New System.Windows.Forms.TextBox()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        CType(Me.BS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AziendaLabel
        '
        Me.AziendaLabel.AutoSize = True
        Me.AziendaLabel.Location = New System.Drawing.Point(9, 35)
        Me.AziendaLabel.Name = "AziendaLabel"
        Me.AziendaLabel.Size = New System.Drawing.Size(48, 13)
        Me.AziendaLabel.TabIndex = 12
        Me.AziendaLabel.Text = "Azienda:"
        '
        'DescrizioneLabel
        '
        Me.DescrizioneLabel.AutoSize = True
        Me.DescrizioneLabel.Location = New System.Drawing.Point(9, 61)
        Me.DescrizioneLabel.Name = "DescrizioneLabel"
        Me.DescrizioneLabel.Size = New System.Drawing.Size(65, 13)
        Me.DescrizioneLabel.TabIndex = 13
        Me.DescrizioneLabel.Text = "Descrizione:"
        '
        'lbDbAziendaStato
        '
        Me.lbDbAziendaStato.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbDbAziendaStato.AutoSize = True
        Me.lbDbAziendaStato.Location = New System.Drawing.Point(73, 238)
        Me.lbDbAziendaStato.Name = "lbDbAziendaStato"
        Me.lbDbAziendaStato.Size = New System.Drawing.Size(39, 13)
        Me.lbDbAziendaStato.TabIndex = 22
        Me.lbDbAziendaStato.Text = "Label1"
        Me.lbDbAziendaStato.Visible = False
        '
        'prbDbAzienda
        '
        Me.prbDbAzienda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbDbAzienda.Location = New System.Drawing.Point(76, 253)
        Me.prbDbAzienda.Name = "prbDbAzienda"
        Me.prbDbAzienda.Size = New System.Drawing.Size(282, 21)
        Me.prbDbAzienda.TabIndex = 21
        Me.prbDbAzienda.Visible = False
        '
        'txtAzienda
        '
        Me.txtAzienda.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAzienda.Location = New System.Drawing.Point(76, 32)
        Me.txtAzienda.Name = "txtAzienda"
        Me.txtAzienda.Size = New System.Drawing.Size(168, 20)
        Me.txtAzienda.TabIndex = 14
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.Location = New System.Drawing.Point(76, 58)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(404, 20)
        Me.txtDescrizione.TabIndex = 15
        '
        'fAziendeRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(492, 286)
        Me.Controls.Add(Me.lbDbAziendaStato)
        Me.Controls.Add(Me.prbDbAzienda)
        Me.Controls.Add(Me.AziendaLabel)
        Me.Controls.Add(Me.txtAzienda)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.DescrizioneLabel)
        Me.Name = "fAziendeRecord"
        Me.Text = "Aziende"
        Me.Controls.SetChildIndex(Me.DescrizioneLabel, 0)
        Me.Controls.SetChildIndex(Me.txtDescrizione, 0)
        Me.Controls.SetChildIndex(Me.txtAzienda, 0)
        Me.Controls.SetChildIndex(Me.AziendaLabel, 0)
        Me.Controls.SetChildIndex(Me.prbDbAzienda, 0)
        Me.Controls.SetChildIndex(Me.lbDbAziendaStato, 0)
        CType(Me.BS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbDbAziendaStato As Label
    Friend WithEvents prbDbAzienda As ProgressBar
    Friend WithEvents txtAzienda As TextBox
    Friend WithEvents txtDescrizione As TextBox
    Friend WithEvents AziendaLabel As Label
    Friend WithEvents DescrizioneLabel As Label
End Class

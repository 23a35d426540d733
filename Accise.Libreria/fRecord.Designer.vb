<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fRecord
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
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pbAiuto = New System.Windows.Forms.PictureBox()
        Me.pbAnnulla = New System.Windows.Forms.PictureBox()
        Me.pbConferma = New System.Windows.Forms.PictureBox()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.BS = New System.Windows.Forms.BindingSource(Me.components)
        Me.EP = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.pbAiuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAnnulla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbConferma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbAiuto
        '
        Me.pbAiuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbAiuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAiuto.Image = My.Resources.Resources.imgHelp48p
        Me.pbAiuto.Location = New System.Drawing.Point(12, 226)
        Me.pbAiuto.Name = "pbAiuto"
        Me.pbAiuto.Size = New System.Drawing.Size(48, 48)
        Me.pbAiuto.TabIndex = 44
        Me.pbAiuto.TabStop = False
        Me.TT.SetToolTip(Me.pbAiuto, "Istruzioni")
        '
        'pbAnnulla
        '
        Me.pbAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbAnnulla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAnnulla.Image = My.Resources.Resources.imgElimina48p
        Me.pbAnnulla.Location = New System.Drawing.Point(432, 226)
        Me.pbAnnulla.Name = "pbAnnulla"
        Me.pbAnnulla.Size = New System.Drawing.Size(48, 48)
        Me.pbAnnulla.TabIndex = 45
        Me.pbAnnulla.TabStop = False
        Me.TT.SetToolTip(Me.pbAnnulla, "Annulla")
        '
        'pbConferma
        '
        Me.pbConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbConferma.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbConferma.Image = My.Resources.Resources.imgCheck48p
        Me.pbConferma.Location = New System.Drawing.Point(378, 226)
        Me.pbConferma.Name = "pbConferma"
        Me.pbConferma.Size = New System.Drawing.Size(48, 48)
        Me.pbConferma.TabIndex = 46
        Me.pbConferma.TabStop = False
        Me.TT.SetToolTip(Me.pbConferma, "Conferma")
        '
        'TT
        '
        Me.TT.IsBalloon = True
        Me.TT.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.TT.ToolTipTitle = "Stato di conservazione"
        '
        'EP
        '
        Me.EP.ContainerControl = Me
        '
        'fRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.ClientSize = New System.Drawing.Size(492, 286)
        Me.Controls.Add(Me.pbConferma)
        Me.Controls.Add(Me.pbAnnulla)
        Me.Controls.Add(Me.pbAiuto)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(508, 322)
        Me.Name = "fRecord"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Record"
        CType(Me.pbAiuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAnnulla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbConferma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbAiuto As System.Windows.Forms.PictureBox
    Friend WithEvents pbAnnulla As System.Windows.Forms.PictureBox
    Friend WithEvents pbConferma As System.Windows.Forms.PictureBox
    Protected Friend WithEvents BS As System.Windows.Forms.BindingSource
    Protected Friend WithEvents TT As System.Windows.Forms.ToolTip
    Protected Friend WithEvents EP As System.Windows.Forms.ErrorProvider
End Class

Partial Public Class FRM15HHAL
    Inherits SytaVan.FRM__CHIL

#Region " Codice generato da Progettazione Windows Form "

    Private Sub InitializeComponentPart5()
        '
        'edTb_alpi
        '
        Me.edTb_alpi.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_alpi.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_alpi.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_alpi.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_alpi.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_alpi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_alpi.Properties.MaxLength = 65536
        Me.edTb_alpi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_alpi.Size = New System.Drawing.Size(71, 20)
        '
        'lbTb_alpi
        '
        Me.lbTb_alpi.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_alpi.Location = New System.Drawing.Point(11, 9)
        Me.lbTb_alpi.Name = "lbTb_alpi"
        Me.lbTb_alpi.Size = New System.Drawing.Size(87, 13)
        Me.lbTb_alpi.Text = "Aliquota normale"
        Me.lbTb_alpi.UseMnemonic = False
        '
        'pnTop
        '
        Me.pnTop.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTop.Appearance.Options.UseBackColor = True
        Me.pnTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTop.Controls.Add(Me.lbInfo)
        Me.pnTop.Controls.Add(Me.edtb_codstat)
        Me.pnTop.Controls.Add(Me.lbTb_codstat)
        Me.pnTop.Controls.Add(Me.lbTb_desstat)
        Me.pnTop.Controls.Add(Me.edTb_fine)
        Me.pnTop.Controls.Add(Me.lbTb_iniz)
        Me.pnTop.Controls.Add(Me.lbTb_fine)
        Me.pnTop.Controls.Add(Me.edTb_iniz)
        Me.pnTop.Controls.Add(Me.edTb_desstat)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(644, 144)
        '
        'lbInfo
        '
        Me.lbInfo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lbInfo.Location = New System.Drawing.Point(12, 52)
        Me.lbInfo.Multiline = True
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.ReadOnly = True
        Me.lbInfo.Size = New System.Drawing.Size(614, 88)
        Me.lbInfo.TabIndex = 555
        Me.lbInfo.TabStop = False
        '
        'edtb_codstat
        '
        Me.edtb_codstat.Cursor = System.Windows.Forms.Cursors.Default
        Me.edtb_codstat.EditValue = ""
        Me.edtb_codstat.Location = New System.Drawing.Point(101, 4)
        Me.edtb_codstat.Name = "edtb_codstat"
        Me.edtb_codstat.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edtb_codstat.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edtb_codstat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edtb_codstat.Properties.MaxLength = 65536
        Me.edtb_codstat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edtb_codstat.Size = New System.Drawing.Size(63, 20)
        '
        'pnAliquote
        '
        Me.pnAliquote.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnAliquote.Appearance.Options.UseBackColor = True
        Me.pnAliquote.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnAliquote.Controls.Add(Me.pnMain)
        Me.pnAliquote.Controls.Add(Me.pnTop)
        Me.pnAliquote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnAliquote.Location = New System.Drawing.Point(0, 35)
        Me.pnAliquote.Name = "pnAliquote"
        Me.pnAliquote.Size = New System.Drawing.Size(644, 476)
        '
        'pnMain
        '
        Me.pnMain.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnMain.Appearance.Options.UseBackColor = True
        Me.pnMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnMain.Controls.Add(Me.tsAliquote)
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(0, 144)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(644, 332)
        '
        'FRM15HHAL
        '
        Me.ClientSize = New System.Drawing.Size(644, 511)
        Me.Controls.Add(Me.pnAliquote)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FRM15HHAL"
        Me.Text = "ALIQUOTE ACCISE"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_iniz.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_desstat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_fine.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tsAliquote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsAliquote.ResumeLayout(False)
        Me.NtsTabPage1.ResumeLayout(False)
        CType(Me.pnTabPage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabPage1.ResumeLayout(False)
        CType(Me.fmTabPage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmTabPage1.ResumeLayout(False)
        CType(Me.edTb_alvt16.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt15.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt14.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt9.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvt1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnTabPage1Top, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabPage1Top.ResumeLayout(False)
        Me.NtsTabPage2.ResumeLayout(False)
        CType(Me.NtsGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsGroupBox1.ResumeLayout(False)
        CType(Me.edTb_alvs16.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs15.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs14.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs9.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alvs1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel1.ResumeLayout(False)
        CType(Me.edTb_alvs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage3.ResumeLayout(False)
        CType(Me.NtsGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsGroupBox2.ResumeLayout(False)
        CType(Me.edTb_alet16.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet15.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet14.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet9.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alet1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel2.ResumeLayout(False)
        CType(Me.edTb_alet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage4.ResumeLayout(False)
        CType(Me.NtsGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsGroupBox3.ResumeLayout(False)
        CType(Me.edTb_alpi16.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi15.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi14.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi9.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_alpi1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel3.ResumeLayout(False)
        CType(Me.edTb_alpi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.edtb_codstat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnAliquote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnAliquote.ResumeLayout(False)
        CType(Me.pnMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

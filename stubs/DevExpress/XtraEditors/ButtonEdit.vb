' Stand-in for DevExpress.XtraEditors.ButtonEdit: a TextEdit with the buttons of Properties.Buttons
' at its right; a click raises ButtonClick.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly mButtonPanel As New FlowLayoutPanel

        Public Event ButtonClick As ButtonPressedEventHandler

        Public Sub New()
            mButtonPanel.Dock = DockStyle.Right
            mButtonPanel.AutoSize = True
            mButtonPanel.AutoSizeMode = AutoSizeMode.GrowAndShrink
            mButtonPanel.WrapContents = False
            mButtonPanel.Margin = New Padding(0)
            mButtonPanel.Padding = New Padding(0)
            Controls.Add(mButtonPanel)
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemButtonEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        ' True for a button that the inner control already shows itself (a combo's arrow).
        Protected Overridable Function ShownByInner(ByVal b As EditorButton) As Boolean
            Return False
        End Function

        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            Dim tb As TextBoxBase = TryCast(Inner, TextBoxBase)
            If tb IsNot Nothing AndAlso Properties.TextEditStyle = TextEditStyles.DisableTextEditor Then tb.ReadOnly = True
            Inner.Visible = Properties.TextEditStyle <> TextEditStyles.HideTextEditor
            mButtonPanel.Controls.Clear()
            For Each b As EditorButton In Properties.Buttons
                If Not b.Visible OrElse ShownByInner(b) Then Continue For
                Dim eb As EditorButton = b
                Dim btn As New Button
                ' A button with no caption shows "..." whatever its Kind, while DevExpress draws
                ' each Kind's own glyph instead.
                btn.Text = If(b.Caption <> "", b.Caption, "...")
                btn.Enabled = b.Enabled AndAlso Not Properties.ReadOnly
                btn.Margin = New Padding(0)
                btn.Padding = New Padding(0)
                btn.Font = New Font(btn.Font.FontFamily, 7)
                btn.Size = New Size(22, Math.Max(Inner.Height, 18))
                btn.TabStop = False
                AddHandler btn.Click, Sub() PerformClick(eb)
                mButtonPanel.Controls.Add(btn)
            Next
        End Sub

        Public Sub PerformClick(ByVal button As EditorButton)
            RaiseEvent ButtonClick(Me, New ButtonPressedEventArgs(button))
        End Sub
    End Class

End Namespace

' Stand-in for DevExpress.XtraEditors.CheckEdit: a UserControl around a WinForms CheckBox; with
' CheckStyle Radio, checking it clears the other radio-style CheckEdits of the same parent.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class CheckEdit
        Inherits UserControl

        Private ReadOnly mProps As New RepositoryItemCheckEdit
        Private ReadOnly mBox As New CheckBox

        Public Event CheckedChanged As EventHandler
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            mBox.Dock = DockStyle.Fill
            Controls.Add(mBox)
            AddHandler mBox.CheckedChanged, AddressOf BoxCheckedChanged
            AddHandler mBox.Click, Sub(s As Object, e As EventArgs) OnClick(e)
            ' Only the inner box's Click and KeyDown reach this control's handlers here, while
            ' DevExpress CheckEdit also raises KeyPress and KeyUp.
            AddHandler mBox.KeyDown, Sub(s As Object, e As KeyEventArgs) OnKeyDown(e)
            AddHandler mProps.PropertiesChanged, Sub() ApplyProperties()
            Size = New Size(100, 19)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemCheckEdit
            Get
                Return mProps
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return mBox.Checked
            End Get
            Set(ByVal value As Boolean)
                mBox.Checked = value
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return mBox.Checked
            End Get
            Set(ByVal value As Object)
                mBox.Checked = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
            End Set
        End Property

        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return mProps.Caption
            End Get
            Set(ByVal value As String)
                mProps.Caption = value
            End Set
        End Property

        Private Sub ApplyProperties()
            mBox.Text = mProps.Caption
            mBox.AutoCheck = Not mProps.ReadOnly
            If mProps.Appearance.Options.UseBackColor AndAlso Not mProps.Appearance.BackColor.IsEmpty Then mBox.BackColor = mProps.Appearance.BackColor
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            ApplyProperties()
        End Sub

        Private Sub BoxCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Checking this clears every radio-style CheckEdit with the same parent, unlike
            ' DevExpress, which unchecks only those sharing a non-negative
            ' Properties.RadioGroupIndex.
            If mBox.Checked AndAlso mProps.CheckStyle = CheckStyles.Radio AndAlso Parent IsNot Nothing Then
                For Each c As Control In Parent.Controls
                    Dim o As CheckEdit = TryCast(c, CheckEdit)
                    If o IsNot Nothing AndAlso o IsNot Me AndAlso o.Properties.CheckStyle = CheckStyles.Radio Then o.Checked = False
                Next
            End If
            If mProps.bInInit Then Exit Sub
            RaiseEvent CheckedChanged(Me, e)
            RaiseEvent EditValueChanged(Me, e)
        End Sub
    End Class

End Namespace

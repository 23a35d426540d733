' Stand-in for DevExpress.XtraEditors.TextEdit: a UserControl around a WinForms TextBox, with
' EditValue, Text and the settings in Properties (max length, read only).
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class TextEdit
        Inherits UserControl

        Private ReadOnly mProps As RepositoryItemTextEdit
        Private mEditValue As Object
        Private mOldEditValue As Object
        ' True while the editor itself writes the shown text, so the text change is not an edit.
        Protected Showing As Boolean
        ' The WinForms control that shows and edits the value.
        Protected ReadOnly Inner As Control

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            mProps = CreateProperties()
            Inner = CreateInner()
            Inner.Dock = DockStyle.Fill
            Controls.Add(Inner)
            AddHandler Inner.TextChanged, AddressOf InnerTextChanged
            AddHandler Inner.KeyDown, Sub(s As Object, e As KeyEventArgs) OnKeyDown(e)
            AddHandler Inner.KeyPress, Sub(s As Object, e As KeyPressEventArgs) OnKeyPress(e)
            AddHandler Inner.KeyUp, Sub(s As Object, e As KeyEventArgs) OnKeyUp(e)
            AddHandler Inner.Click, Sub(s As Object, e As EventArgs) OnClick(e)
            AddHandler Inner.DoubleClick, Sub(s As Object, e As EventArgs) OnDoubleClick(e)
            AddHandler mProps.PropertiesChanged, Sub() ApplyProperties()
            Size = New Size(100, 20)
        End Sub

        Protected Overridable Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemTextEdit
        End Function

        Protected Overridable Function CreateInner() As Control
            Return New TextBox
        End Function

        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return mProps
            End Get
        End Property

        Public Property EditValue As Object
            Get
                Return mEditValue
            End Get
            Set(ByVal value As Object)
                mEditValue = value
                mOldEditValue = value
                Showing = True
                Try
                    ShowValue(value)
                Finally
                    Showing = False
                End Try
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' The value the editor held when the user entered it (or when code last set EditValue).
        Public ReadOnly Property OldEditValue As Object
            Get
                Return mOldEditValue
            End Get
        End Property

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            mOldEditValue = mEditValue
            MyBase.OnEnter(e)
        End Sub

        ' Shows a value set through EditValue.
        Protected Overridable Sub ShowValue(ByVal value As Object)
            If value Is Nothing OrElse IsDBNull(value) Then Inner.Text = "" Else Inner.Text = value.ToString()
        End Sub

        ' The value after the user has edited the shown text.
        Protected Overridable Function ValueFromInner() As Object
            Return Inner.Text
        End Function

        ' Called by the inner control when the user changes the value.
        Protected Sub InnerChanged()
            If Showing Then Exit Sub
            mEditValue = ValueFromInner()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub InnerTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            InnerChanged()
            OnTextChanged(e)
        End Sub

        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return Inner.Text
            End Get
            Set(ByVal value As String)
                Inner.Text = value
            End Set
        End Property

        ' Passes the settings in Properties on to the inner control.
        Protected Overridable Sub ApplyProperties()
            Dim tb As TextBoxBase = TryCast(Inner, TextBoxBase)
            If tb IsNot Nothing Then
                tb.ReadOnly = mProps.ReadOnly
                tb.MaxLength = If(mProps.MaxLength > 0, mProps.MaxLength, 32767)
            End If
            If mProps.Appearance.Options.UseBackColor AndAlso Not mProps.Appearance.BackColor.IsEmpty Then Inner.BackColor = mProps.Appearance.BackColor
            Dim t As TextBox = TryCast(Inner, TextBox)
            If t IsNot Nothing AndAlso mProps.Appearance.Options.UseTextOptions Then
                Select Case mProps.Appearance.TextOptions.HAlignment
                    Case DevExpress.Utils.HorzAlignment.Far : t.TextAlign = HorizontalAlignment.Right
                    Case DevExpress.Utils.HorzAlignment.Center : t.TextAlign = HorizontalAlignment.Center
                    Case Else : t.TextAlign = HorizontalAlignment.Left
                End Select
            End If
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            ApplyProperties()
        End Sub

        Public Sub SelectAll()
            Dim tb As TextBoxBase = TryCast(Inner, TextBoxBase)
            If tb IsNot Nothing Then tb.SelectAll()
        End Sub
    End Class

End Namespace

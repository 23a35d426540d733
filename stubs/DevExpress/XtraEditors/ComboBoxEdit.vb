' Stand-in for DevExpress.XtraEditors.ComboBoxEdit: a ButtonEdit around a WinForms ComboBox that
' lists Properties.Items (or a bound DataSource); EditValue is the chosen item or the typed text.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class ComboBoxEdit
        Inherits ButtonEdit

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            AddHandler Combo.SelectedIndexChanged, AddressOf ComboSelectedIndexChanged
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemComboBox
        End Function

        Protected Overrides Function CreateInner() As Control
            Return New ComboBox
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return CType(MyBase.Properties, RepositoryItemComboBox)
            End Get
        End Property

        Private ReadOnly Property Combo As ComboBox
            Get
                Return CType(Inner, ComboBox)
            End Get
        End Property

        Protected Overrides Function ShownByInner(ByVal b As EditorButton) As Boolean
            Return b.Kind = ButtonPredefines.Combo
        End Function

        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            Dim c As ComboBox = Combo
            c.Visible = True   ' a hidden text editor still shows the chosen item (a drop-down list)
            c.DropDownStyle = If(Properties.TextEditStyle = TextEditStyles.Standard, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            ' HideTextEditor only stops typing: the list still shows its choice
            c.Visible = True
            c.MaxDropDownItems = Math.Max(1, Math.Min(100, Properties.DropDownRows))
            ' A read-only edit is disabled here, so it greys out and takes no focus, while a
            ' read-only DevExpress ComboBoxEdit stays focusable and only refuses changes.
            c.Enabled = Not Properties.ReadOnly
            If c.DataSource IsNot Nothing Then Exit Sub
            Dim same As Boolean = c.Items.Count = Properties.Items.Count
            If same Then
                For i As Integer = 0 To c.Items.Count - 1
                    If Not Object.Equals(c.Items(i), Properties.Items(i)) Then same = False : Exit For
                Next
            End If
            If same Then Exit Sub
            Showing = True
            Try
                c.Items.Clear()
                For Each o As Object In Properties.Items
                    c.Items.Add(o)
                Next
                ShowValue(EditValue)
            Finally
                Showing = False
            End Try
        End Sub

        Protected Overrides Sub ShowValue(ByVal value As Object)
            Dim c As ComboBox = Combo
            If c.DataSource IsNot Nothing AndAlso c.ValueMember <> "" Then
                If value Is Nothing OrElse IsDBNull(value) Then c.SelectedIndex = -1 Else c.SelectedValue = value
                Exit Sub
            End If
            Dim i As Integer = If(value Is Nothing, -1, c.Items.IndexOf(value))
            If i < 0 AndAlso value IsNot Nothing Then
                For j As Integer = 0 To c.Items.Count - 1
                    If c.Items(j) IsNot Nothing AndAlso c.Items(j).ToString() = value.ToString() Then i = j : Exit For
                Next
            End If
            If i >= 0 Then
                c.SelectedIndex = i
            Else
                c.SelectedIndex = -1
                If c.DropDownStyle <> ComboBoxStyle.DropDownList Then MyBase.ShowValue(value)
            End If
        End Sub

        Protected Overrides Function ValueFromInner() As Object
            Dim c As ComboBox = Combo
            If c.DataSource IsNot Nothing AndAlso c.ValueMember <> "" Then Return c.SelectedValue
            If c.SelectedIndex >= 0 Then Return c.SelectedItem
            Return c.Text
        End Function

        Private Sub ComboSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If bLegaDati Then Exit Sub
            InnerChanged()
            RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Public Property SelectedIndex As Integer
            Get
                Return Combo.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                Combo.SelectedIndex = value
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return Combo.SelectedItem
            End Get
            Set(ByVal value As Object)
                Combo.SelectedItem = value
            End Set
        End Property

        ' True while a list is being bound: the edit raises no change then.
        Private bLegaDati As Boolean = False

        ' Binds (a list, its members) without raising a change, leaving item nIndice selected.
        Private Sub Lega(ByVal azione As Action, ByVal nIndice As Integer)
            bLegaDati = True
            Try
                azione()
                If Combo.Items.Count > nIndice Then Combo.SelectedIndex = nIndice
            Finally
                bLegaDati = False
            End Try
        End Sub

        ' A list bound in place of Properties.Items; binding it selects nothing (the forms select).
        Public Property DataSource As Object
            Get
                Return Combo.DataSource
            End Get
            Set(ByVal value As Object)
                ' DataSource, DisplayMember, ValueMember and SelectedValue are not members of the
                ' DevExpress ComboBoxEdit, which lists only Properties.Items; this stub passes
                ' them straight to the WinForms ComboBox.
                Lega(Sub() Combo.DataSource = value, -1)
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return Combo.DisplayMember
            End Get
            Set(ByVal value As String)
                Lega(Sub() Combo.DisplayMember = value, Combo.SelectedIndex)
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return Combo.ValueMember
            End Get
            Set(ByVal value As String)
                Lega(Sub() Combo.ValueMember = value, Combo.SelectedIndex)
            End Set
        End Property

        Public Property SelectedValue As Object
            Get
                Return Combo.SelectedValue
            End Get
            Set(ByVal value As Object)
                Combo.SelectedValue = value
            End Set
        End Property
    End Class

End Namespace

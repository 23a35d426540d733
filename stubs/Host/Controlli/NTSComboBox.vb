' Stand-in for the host's combo box (NTSComboBox): a DevExpress ComboBoxEdit whose SelectedValue is
' bound by NTSDbField.
Partial Public Module CLN__STD
    Public Class NTSComboBox
        Inherits DevExpress.XtraEditors.ComboBoxEdit

        Public Property NTSDbField As String = ""
        Public strTitolo As String = ""

        Public Event SelectedValueChanged As EventHandler

        Public Sub New()
            AddHandler SelectedIndexChanged, Sub(s, e) If Not MostraLaRiga() Then RaiseEvent SelectedValueChanged(Me, e)
        End Sub

        ' The binding of NTSAddDataBinding; True when the combo shows the value its row holds (the
        ' binding showing the row): nothing to write.
        Private oLegame As Binding
        Private Function MostraLaRiga() As Boolean
            If oLegame Is Nothing OrElse oLegame.BindingManagerBase Is Nothing OrElse oLegame.BindingManagerBase.Position < 0 Then Return False
            Dim drv As DataRowView = TryCast(oLegame.BindingManagerBase.Current, DataRowView)
            Return drv IsNot Nothing AndAlso NTSCStr(drv(oLegame.BindingMemberInfo.BindingField)) = NTSCStr(SelectedValue)
        End Function

        Public Property SOLNONEXDbField As String
            Get
                Return NTSDbField
            End Get
            Set(ByVal value As String)
                NTSDbField = value
            End Set
        End Property

        Public Sub NTSSetParam(ByVal strTit As String)
            strTitolo = strTit
        End Sub

        Public Sub SOLNONEXSetParam(ByVal strTit As String)
            NTSSetParam(strTit)
        End Sub

        ''' <summary>The item selected; of a combo bound to a list, the text it shows for that item
        ''' (FRMVEHHED names its chain by it).</summary>
        Public Shadows Property SelectedItem As Object
            Get
                Dim o As Object = MyBase.SelectedItem
                If TypeOf o Is DataRowView AndAlso DisplayMember <> "" Then Return CType(o, DataRowView)(DisplayMember)
                Return o
            End Get
            Set(ByVal value As Object)
                MyBase.SelectedItem = value
            End Set
        End Property

        Public Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            oLegame = New Binding("SelectedValue", bs, strCampo, True, DataSourceUpdateMode.OnPropertyChanged)
            DataBindings.Add(oLegame)
        End Sub
    End Class
End Module

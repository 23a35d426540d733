' Stand-in for the host's combo box (NTSComboBox): a DevExpress ComboBoxEdit whose SelectedValue is
' bound by NTSDbField.
Partial Public Module CLN__STD
    Public Class NTSComboBox
        Inherits DevExpress.XtraEditors.ComboBoxEdit

        Public Property NTSDbField As String = ""
        Public strTitolo As String = ""

        Public Event SelectedValueChanged As EventHandler

        Public Sub New()
            AddHandler SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedValueChanged(Me, e)
        End Sub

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
            DataBindings.Add("SelectedValue", bs, strCampo, True, DataSourceUpdateMode.OnPropertyChanged)
        End Sub
    End Class
End Module

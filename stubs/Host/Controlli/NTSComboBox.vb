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

        Public Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            DataBindings.Add("SelectedValue", bs, strCampo, True, DataSourceUpdateMode.OnPropertyChanged)
        End Sub
    End Class
End Module

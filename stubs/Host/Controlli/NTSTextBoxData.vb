' Stand-in for the host's text box for dates (NTSTextBoxData), dd/MM/yyyy.
Partial Public Module CLN__STD
    Public Class NTSTextBoxData
        Inherits NTSTextBox

        Public bVuotoOk As Boolean = True
        Public dtMin As Date = New Date(1900, 1, 1)
        Public dtMax As Date = New Date(2099, 12, 31)

        Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal bVuoto As Boolean,
                               Optional ByVal strTipo As String = "D", Optional ByVal dtMinimo As Object = Nothing,
                               Optional ByVal dtMassimo As Object = Nothing)
            ImpostaParam(Menu, strTit)
            bVuotoOk = bVuoto
            If dtMinimo IsNot Nothing Then dtMin = NTSCDate(dtMinimo)
            If dtMassimo IsNot Nothing Then dtMax = NTSCDate(dtMassimo)
        End Sub

        Public Sub SOLNONEXSetParam(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal bVuoto As Boolean)
            NTSSetParam(Menu, strTit, bVuoto)
        End Sub

        Public Property TextData As Date
            Get
                Return NTSCDate(Text)
            End Get
            Set(ByVal value As Date)
                Text = value.ToString("dd/MM/yyyy")
            End Set
        End Property

        ''' <summary>Binds the text to a date column, shown as dd/MM/yyyy.</summary>
        Public Overrides Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            Dim b As Binding = DataBindings.Add("Text", bs, strCampo, True, DataSourceUpdateMode.OnValidation, "", "dd/MM/yyyy")
            ' An empty box leaves the column empty (Mono would write 01/01/0001).
            AddHandler b.Parse, Sub(s, e) If CStr(e.Value) = "" Then e.Value = DBNull.Value
        End Sub
    End Class
End Module

' Stand-in for the host's text box for dates (NTSTextBoxData), dd/MM/yyyy.
' The body is class SOLNONEXTextBoxData, the control under its other name; NTSTextBoxData (SOLNONEXTextBoxData.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXTextBoxData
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

        ''' <summary>Binds the text to a date column, shown and read as dd/MM/yyyy.</summary>
        Public Overrides Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            Dim b As New Binding("Text", bs, strCampo, True, DataSourceUpdateMode.OnValidation, "")
            AddHandler b.Format, Sub(s, e) If TypeOf e.Value Is Date Then e.Value = CDate(e.Value).ToString("dd/MM/yyyy")
            AddHandler b.Parse, Sub(s, e) e.Value = If(NTSCStr(e.Value).Trim = "", CObj(DBNull.Value), CObj(NTSCDate(e.Value)))
            DataBindings.Add(b)
        End Sub
    End Class
End Module

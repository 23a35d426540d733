' Stand-in for the host's text box for numbers (NTSTextBoxNum).
' The body is class SOLNONEXTextBoxNum, the control under its other name; NTSTextBoxNum (SOLNONEXTextBoxNum.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXTextBoxNum
        Inherits NTSTextBox

        Public nCifre As Integer = 0
        Public dMin As Decimal = 0
        Public dMax As Decimal = 0
        Public nTabe As Integer = 0

        Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal strFormato As String,
                               Optional ByVal nNumCifre As Integer = 0, Optional ByVal dMinimo As Decimal = 0, Optional ByVal dMassimo As Decimal = 0)
            ImpostaParam(Menu, strTit)
            NTSFormat = strFormato
            nCifre = nNumCifre
            dMin = dMinimo
            dMax = dMassimo
        End Sub

        ''' <summary>A code box whose zoom is the host's table nTabella.</summary>
        Public Sub NTSSetParamTabe(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal nTabella As Integer, Optional ByVal bVuoto As Boolean = True)
            ImpostaParam(Menu, strTit)
            nTabe = nTabella
            NTSFormat = "0"
        End Sub

        ''' <summary>Binds the text to a numeric column; an empty box, or one holding no number ("-", ","),
        ''' leaves it empty (Mono's binding cannot read it as a number and then keeps the focus and the form open).</summary>
        Public Overrides Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            Dim b As New Binding("Text", bs, strCampo, True, DataSourceUpdateMode.OnValidation, "")
            AddHandler b.Parse, Sub(s, e) If Not Decimal.TryParse(NTSCStr(e.Value), Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, Nothing) Then e.Value = DBNull.Value
            DataBindings.Add(b)
        End Sub

        ''' <summary>Ignores the keys that can't make a number, as the host's box does ("-" only first, nothing
        ''' before it; the machine's decimal separator once, only where the format has decimals).</summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim tb As TextBox = DirectCast(Inner, TextBox)
            Dim strResto As String = Text.Remove(tb.SelectionStart, tb.SelectionLength)
            Dim strSep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            If Not Char.IsControl(e.KeyChar) AndAlso (tb.SelectionStart = 0 AndAlso strResto.StartsWith("-") OrElse Not (Char.IsDigit(e.KeyChar) OrElse (e.KeyChar = "-"c AndAlso tb.SelectionStart = 0 AndAlso Not strResto.Contains("-")) OrElse (e.KeyChar = strSep AndAlso NTSFormat.Contains(".") AndAlso Not strResto.Contains(strSep)))) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Public Property TextDec As Decimal
            Get
                Return NTSCDec(Text)
            End Get
            Set(ByVal value As Decimal)
                Text = value.ToString(If(NTSFormat = "", "0", NTSFormat))
            End Set
        End Property

        Public Property TextInt As Integer
            Get
                Return NTSCInt(Text)
            End Get
            Set(ByVal value As Integer)
                Text = value.ToString(If(NTSFormat = "", "0", NTSFormat))
            End Set
        End Property
    End Class
End Module

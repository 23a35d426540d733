' Stand-in for the host's text box for strings (NTSTextBoxStr).
' The body is class SOLNONEXTextBoxStr, the control under its other name; NTSTextBoxStr (SOLNONEXTextBoxStr.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXTextBoxStr
        Inherits NTSTextBox

        Public nMaxLen As Integer = 0
        Public bVuotoOk As Boolean = True
        Public nTabe As Integer = 0

        Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal nLunghezza As Integer, ByVal bVuoto As Boolean)
            ImpostaParam(Menu, strTit)
            nMaxLen = nLunghezza
            bVuotoOk = bVuoto
        End Sub

        Public Sub SOLNONEXSetParam(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal nLunghezza As Integer, ByVal bVuoto As Boolean)
            NTSSetParam(Menu, strTit, nLunghezza, bVuoto)
        End Sub

        ''' <summary>A code box whose zoom is the host's table nTabella.</summary>
        Public Sub NTSSetParamTabe(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal nTabella As Integer, Optional ByVal bVuoto As Boolean = True)
            ImpostaParam(Menu, strTit)
            nTabe = nTabella
            bVuotoOk = bVuoto
        End Sub

        Public Property TextStr As String
            Get
                Return NTSCStr(Text)
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
    End Class
End Module

' Stand-in for the host's input box object (InputBoxNew): asks through the application's input box.
Public Class InputBoxNew
    ''' <summary>Asks strPrompt (strTipo "D" a date, "N" a number); the answer, strDefault when none.</summary>
    Public Function InputBoxNew(ByVal strPrompt As String, ByVal strTitolo As String, ByVal strDefault As String,
                                ByVal strTipo As String, Optional ByVal bPassword As Boolean = False,
                                Optional ByVal bFiller As Boolean = False) As String
        Return CLE__APP.AppCorrente.InputBoxNew(strPrompt, strDefault, strTipo, bPassword)
    End Function
End Class

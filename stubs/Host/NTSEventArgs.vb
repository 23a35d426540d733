' Stand-in for the host's entity-to-form event arguments (NTSEventArgs): an event type (e.g.
' "GRIAGG", "MSG_YESNO", "INPUTBOX", "" for a message) and its text; RetValue carries the form's answer back.
Public Class NTSEventArgs
    Inherits EventArgs

    Public TipoEvento As String = ""
    Public Message As String = ""
    Public RetValue As String = ""

    Public Sub New(Optional ByVal strTipo As String = "", Optional ByVal strMsg As String = "")
        TipoEvento = strTipo
        Message = strMsg
    End Sub
End Class

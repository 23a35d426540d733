' Stand-in for the host's standard program CLS__AOLE (BS__AOLE): the objects associated with a
' record, opened by oMenu.RunChild with "APRI§kind§0§key1§key2". No objects are kept in this
' stand-in: the window names the record it was opened for.
Public Class CLS__AOLE
    Inherits FRM__CHIL

    Public strParam As String = ""
    Public lbRecord As New Label

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "") As Boolean
        oMenu = Menu
        oApp = oMenu.App
        DittaCorrente = If(Ditta <> "", Ditta, oApp.Ditta)
        If Param IsNot Nothing Then strParam = Param.strParam
        Dim s As String() = strParam.Split("§"c)
        If s.Length < 4 OrElse s(0) <> "APRI" Then Return False
        Me.ClientSize = New Size(360, 80)
        lbRecord.AutoSize = True
        lbRecord.Location = New Point(8, 12)
        lbRecord.Text = "Oggetti associati a: " & String.Join(" / ", s, 3, s.Length - 3) & Environment.NewLine & "(nessun oggetto)"
        Me.Controls.Add(lbRecord)
        Return True
    End Function
End Class

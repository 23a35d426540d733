' Stand-in for the host's standard form FRMSQVALO: the dialog of the quality values of a lot
' (FRMMGANLO opens it by name). No values are kept in this stand-in: OK closes it, Cancel sets
' bValoAnnulla.
Public Class FRMSQVALO
    Inherits FRM__CHIL

    Public strValoCodart As String = ""
    Public lValoLotto As Integer = 0
    Public nValoCodpqua As Integer = 0
    Public bValoAnnulla As Boolean = False
    Public oCleAnlo As CLEMGANLO
    Public WithEvents cmdOk As New Button
    Public WithEvents cmdAnnulla As New Button

    Public Function Init(ByRef Menu As CLE__MENU, Optional ByRef Param As CLE__CLDP = Nothing, Optional ByVal Ditta As String = "",
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        DittaCorrente = If(Ditta <> "", Ditta, oApp.Ditta)
        InitializeComponent()
        Return True
    End Function

    Public Overrides Sub InitializeComponent()
        Me.ClientSize = New Size(260, 60)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Text = "Valori parametro qualità lotto"
        cmdOk.Text = "OK"
        cmdOk.Location = New Point(90, 20)
        cmdAnnulla.Text = "Annulla"
        cmdAnnulla.Location = New Point(175, 20)
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdAnnulla
        Me.Controls.AddRange(New Control() {cmdOk, cmdAnnulla})
    End Sub

    Public Sub InitEntity(ByRef cleAnlo As CLEMGANLO)
        oCleAnlo = cleAnlo
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        bValoAnnulla = False
        Me.Close()
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAnnulla.Click
        bValoAnnulla = True
        Me.Close()
    End Sub
End Class

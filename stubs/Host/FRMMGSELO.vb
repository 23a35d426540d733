' Stand-in for the host's standard form FRMMGSELO: the dialog that picks the article and lot to
' open or create in the lot master (FRMMGANLO opens it by name). OK puts them into the entity;
' Cancel sets bAnnullato.
Public Class FRMMGSELO
    Inherits FRM__CHIL

    Public bNew As Boolean = False
    Public bDaProgramma As Boolean = False
    Public bAnnullato As Boolean = True
    Public strCodart As String = ""
    Public oCleAnlo As CLEMGANLO
    Public WithEvents edCodart As New TextBox
    Public WithEvents edLotto As New TextBox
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
        Me.ClientSize = New Size(320, 110)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Dim lbCodart As New Label With {.Text = "Articolo", .Location = New Point(8, 12), .AutoSize = True}
        Dim lbLotto As New Label With {.Text = "Lotto", .Location = New Point(8, 42), .AutoSize = True}
        edCodart.Location = New Point(90, 8)
        edCodart.Width = 220
        edLotto.Location = New Point(90, 38)
        edLotto.Width = 100
        cmdOk.Text = "OK"
        cmdOk.Location = New Point(150, 74)
        cmdAnnulla.Text = "Annulla"
        cmdAnnulla.Location = New Point(235, 74)
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdAnnulla
        Me.Controls.AddRange(New Control() {lbCodart, lbLotto, edCodart, edLotto, cmdOk, cmdAnnulla})
    End Sub

    Public Sub InitEntity(ByRef cleAnlo As CLEMGANLO)
        oCleAnlo = cleAnlo
        edCodart.Text = strCodart
        edCodart.Enabled = Not bDaProgramma
        edLotto.Visible = Not bNew
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        Dim strDescr As String = ""
        If Not oCleAnlo.ocldBase.ValCodiceDb(edCodart.Text.Trim, DittaCorrente, "ARTICO", "S", strDescr) Then
            oApp.MsgBoxErr(oApp.Tr(Me, 0, "Articolo inesistente"))
            Return
        End If
        oCleAnlo.strCodart = edCodart.Text.Trim
        oCleAnlo.lLotto = CLN__STD.NTSCInt(edLotto.Text)
        bAnnullato = False
        Me.Close()
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAnnulla.Click
        bAnnullato = True
        Me.Close()
    End Sub
End Class

' Stand-in for the host's standard form FRMORGNNP: the generation of delivery notes from customer
' orders, on the entity CLEORGNNP (BEORGNNP, or its customisation CLFORGNNP). The project's
' FROORGNNP (an empty customisation) is opened in its place. The orders to take are those the
' entity lists in TTOLTOMO; Genera writes one note of type, year and series given for each.
Public Class FRMORGNNP
    Inherits FRM__CHIL

    Public oCleGnnp As CLEORGNNP
    Public oCallParams As CLE__CLDP
    Public WithEvents edTipork As NTSTextBoxStr
    Public WithEvents edAnno As NTSTextBoxNum
    Public WithEvents edSerie As NTSTextBoxStr
    Public WithEvents cmdGenera As NTSButton

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "",
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        DittaCorrente = If(Ditta <> "", Ditta, oApp.Ditta)
        InitializeComponent()
        Dim oEnt As Object = Nothing, strErr As String = ""
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNORGNNP", "BEORGNNP", oEnt, strErr) Then
            oApp.MsgBoxErr(oApp.Tr(Me, 0, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & strErr & "|"))
            Return False
        End If
        oCleGnnp = CType(oEnt, CLEORGNNP)
        AddHandler oCleGnnp.RemoteEvent, AddressOf GestisciEventiEntity
        Return oCleGnnp.Init(oApp, oScript, oMenu.oCleComm, "", False, "", "")
    End Function

    Public Overrides Sub InitializeComponent()
        edTipork = New NTSTextBoxStr
        edAnno = New NTSTextBoxNum
        edSerie = New NTSTextBoxStr
        cmdGenera = New NTSButton
        Me.ClientSize = New Size(360, 110)
        Me.Text = "Generazione documenti da ordini"
        Dim y As Integer = 8
        For Each p As KeyValuePair(Of String, Control) In New KeyValuePair(Of String, Control)() {
                New KeyValuePair(Of String, Control)("Tipo documento", edTipork), New KeyValuePair(Of String, Control)("Anno", edAnno),
                New KeyValuePair(Of String, Control)("Serie", edSerie)}
            Me.Controls.Add(New NTSLabel With {.Text = p.Key, .Location = New Point(8, y + 2), .Size = New Size(110, 20)})
            p.Value.Location = New Point(120, y)
            p.Value.Size = New Size(80, 20)
            Me.Controls.Add(p.Value)
            y += 26
        Next
        cmdGenera.Text = "Genera"
        cmdGenera.Location = New Point(250, 60)
        Me.Controls.Add(cmdGenera)
    End Sub

    Private Sub FRMORGNNP_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        edTipork.Text = "B"
        edAnno.Text = Date.Today.Year.ToString
        edSerie.Text = " "
    End Sub

    Private Sub cmdGenera_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGenera.Click
        Dim n As Integer = oCleGnnp.GeneraDocumenti(edTipork.Text.Trim, CLN__STD.NTSCInt(edAnno.Text), edSerie.Text)
        oApp.MsgBoxInfo(oApp.Tr(Me, 0, "Documenti generati: " & n))
    End Sub
End Class

' Stand-in for the host's standard form FRMORGNNP: the generation of delivery notes from customer
' orders, on the entity CLEORGNNP (BEORGNNP, or its customisation CLFORGNNP). The project's
' FROORGNNP (an empty customisation) is opened in its place. The orders to take are those the
' entity lists in TTOLTOMO (here the customer orders of the year with the numbers given); Genera
' writes one note of type, year and series given for each.
Public Class FRMORGNNP
    Inherits FRM__CHIL

    Public oCleGnnp As CLEORGNNP
    Public oCallParams As CLE__CLDP
    Public WithEvents edTipork As NTSTextBoxStr
    Public WithEvents edAnno As NTSTextBoxNum
    Public WithEvents edSerie As NTSTextBoxStr
    Public WithEvents edDaOrdine As NTSTextBoxNum
    Public WithEvents edAOrdine As NTSTextBoxNum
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
        edDaOrdine = New NTSTextBoxNum
        edAOrdine = New NTSTextBoxNum
        cmdGenera = New NTSButton
        Me.ClientSize = New Size(360, 170)
        Me.Text = "Generazione documenti da ordini"
        Dim y As Integer = 8
        For Each p As KeyValuePair(Of String, Control) In New KeyValuePair(Of String, Control)() {
                New KeyValuePair(Of String, Control)("Tipo documento", edTipork), New KeyValuePair(Of String, Control)("Anno", edAnno),
                New KeyValuePair(Of String, Control)("Serie", edSerie), New KeyValuePair(Of String, Control)("Dall'ordine", edDaOrdine),
                New KeyValuePair(Of String, Control)("All'ordine", edAOrdine)}
            Me.Controls.Add(New NTSLabel With {.Text = p.Key, .Location = New Point(8, y + 2), .Size = New Size(110, 20)})
            p.Value.Location = New Point(120, y)
            p.Value.Size = New Size(80, 20)
            Me.Controls.Add(p.Value)
            y += 26
        Next
        cmdGenera.Text = "Genera"
        cmdGenera.Location = New Point(250, 112)
        Me.Controls.Add(cmdGenera)
    End Sub

    Private Sub FRMORGNNP_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        edTipork.Text = "B"
        edAnno.Text = Date.Today.Year.ToString
        edSerie.Text = " "
        edDaOrdine.Text = "1"
        edAOrdine.Text = "999999999"
    End Sub

    Private Sub cmdGenera_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGenera.Click
        Dim dtt As DataTable = HostDati.Leggi("SELECT td_tipork, td_anno, td_serie, td_numord FROM testord WHERE codditt = @p0 AND td_tipork = 'R'" &
                                              " AND td_anno = @p1 AND td_numord BETWEEN @p2 AND @p3 ORDER BY td_numord", DittaCorrente,
                                              CLN__STD.NTSCInt(edAnno.Text), CLN__STD.NTSCInt(edDaOrdine.Text), CLN__STD.NTSCInt(edAOrdine.Text))
        If dtt.Rows.Count = 0 Then
            oApp.MsgBoxErr(oApp.Tr(Me, 0, "Nessun ordine cliente con questi numeri"))
            Return
        End If
        HostDati.Esegui("DELETE FROM ttoltomo WHERE codditt = @p0 AND instid = @p1", DittaCorrente, oCleGnnp.lIITTOltomo)
        For i As Integer = 0 To dtt.Rows.Count - 1
            HostDati.Esegui("INSERT INTO ttoltomo (codditt, instid, tt_riga, tt_tipork, tt_anno, tt_serie, tt_numord, tt_stato) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 0)",
                            DittaCorrente, oCleGnnp.lIITTOltomo, i + 1, dtt.Rows(i)!td_tipork, dtt.Rows(i)!td_anno, dtt.Rows(i)!td_serie, dtt.Rows(i)!td_numord)
        Next
        Dim n As Integer = oCleGnnp.GeneraDocumenti(edTipork.Text.Trim, CLN__STD.NTSCInt(edAnno.Text), edSerie.Text)
        oApp.MsgBoxInfo(oApp.Tr(Me, 0, "Documenti generati: " & n))
    End Sub
End Class

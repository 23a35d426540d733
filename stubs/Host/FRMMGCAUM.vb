' Stand-in for the host's standard form FRMMGCAUM: the table of the warehouse reasons (TABCAUM),
' one reason at a time, on the entity CLE__BASE for the table. The project's FROMGCAUM customises
' it (the host opens FROMGCAUM in its place) through InitializeComponent, InitControls,
' CaricaCombo and Bindcontrols, adding its fields to the panel pnCaum bound to dcCaum.
Public Class FRMMGCAUM
    Inherits FRM__CHIL

    Public oCleCaum As CLE__BASE
    Public oCallParams As CLE__CLDP
    Public dsCaum As DataSet
    Public dcCaum As New BindingSource
    Public WithEvents pnCaum As NTSPanel
    Public WithEvents lbTb_codcaum As NTSLabel
    Public WithEvents edTb_codcaum As NTSTextBoxNum
    Public WithEvents lbTb_descaum As NTSLabel
    Public WithEvents edTb_descaum As NTSTextBoxStr
    Public WithEvents cmdNuovo As NTSButton
    Public WithEvents cmdSalva As NTSButton
    Public WithEvents cmdCancella As NTSButton
    Public WithEvents cmdPrecedente As NTSButton
    Public WithEvents cmdSuccessivo As NTSButton

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "",
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        DittaCorrente = If(Ditta <> "", Ditta, oApp.Ditta)
        InitializeComponent()
        Dim oEnt As Object = Nothing, strErr As String = ""
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNMGCAUM", "BE__BASE", oEnt, strErr) Then
            oApp.MsgBoxErr(oApp.Tr(Me, 0, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & strErr & "|"))
            Return False
        End If
        oCleCaum = CType(oEnt, CLE__BASE)
        AddHandler oCleCaum.RemoteEvent, AddressOf GestisciEventiEntity
        Return oCleCaum.Init(oApp, oScript, oMenu.oCleComm, "TABCAUM", False, "", "")
    End Function

    Public Overrides Sub InitializeComponent()
        pnCaum = New NTSPanel
        lbTb_codcaum = New NTSLabel
        edTb_codcaum = New NTSTextBoxNum
        lbTb_descaum = New NTSLabel
        edTb_descaum = New NTSTextBoxStr
        cmdNuovo = New NTSButton
        cmdSalva = New NTSButton
        cmdCancella = New NTSButton
        cmdPrecedente = New NTSButton
        cmdSuccessivo = New NTSButton
        Me.ClientSize = New Size(675, 365)
        Me.Text = "Causali di magazzino"
        pnCaum.Dock = DockStyle.Fill
        lbTb_codcaum.Text = "Causale"
        lbTb_codcaum.Location = New Point(8, 12)
        edTb_codcaum.Location = New Point(110, 10)
        edTb_codcaum.Size = New Size(80, 20)
        lbTb_descaum.Text = "Descrizione"
        lbTb_descaum.Location = New Point(8, 40)
        edTb_descaum.Location = New Point(110, 38)
        edTb_descaum.Size = New Size(400, 20)
        Dim nX As Integer = 8
        For Each b As NTSButton In New NTSButton() {cmdNuovo, cmdSalva, cmdCancella, cmdPrecedente, cmdSuccessivo}
            b.Location = New Point(nX, 70)
            b.Size = New Size(90, 24)
            nX += 96
        Next
        cmdNuovo.Text = "Nuovo"
        cmdSalva.Text = "Salva"
        cmdCancella.Text = "Cancella"
        cmdPrecedente.Text = "<"
        cmdSuccessivo.Text = ">"
        pnCaum.Controls.AddRange(New Control() {lbTb_codcaum, edTb_codcaum, lbTb_descaum, edTb_descaum,
                                                cmdNuovo, cmdSalva, cmdCancella, cmdPrecedente, cmdSuccessivo})
        Me.Controls.Add(pnCaum)
    End Sub

    Public Overridable Sub InitControls()
        InitControlsBeginEndInit(Me, False)
        edTb_codcaum.NTSSetParam(oMenu, "Causale", "0", 4, 1, 9999)
        edTb_descaum.NTSSetParam(oMenu, "Descrizione", 40, False)
        InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overridable Sub CaricaCombo()
    End Sub

    Public Overridable Sub Bindcontrols()
        NTSFormClearDataBinding(Me)
        edTb_codcaum.NTSDbField = "tabcaum.tb_codcaum"
        edTb_descaum.NTSDbField = "tabcaum.tb_descaum"
        NTSFormAddDataBinding(dcCaum, Me)
    End Sub

    Private Sub FRMMGCAUM_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitControls()
        CaricaCombo()
        dsCaum = New DataSet
        If Not oCleCaum.Apri(DittaCorrente, dsCaum) Then Return
        dcCaum.DataSource = dsCaum.Tables("TABCAUM")
        Bindcontrols()
    End Sub

    Private Sub cmdNuovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNuovo.Click
        If Not Salva() Then Return
        oCleCaum.Nuovo()
        dcCaum.MoveLast()
    End Sub

    Private Sub cmdSalva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalva.Click
        If Salva() Then oApp.MsgBoxInfo(oApp.Tr(Me, 0, "Causale salvata"))
    End Sub

    Private Sub cmdCancella_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancella.Click
        If dcCaum.Current Is Nothing Then Return
        If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 0, "Cancellare la causale?")) <> DialogResult.Yes Then Return
        dcCaum.RemoveCurrent()
        oCleCaum.Salva(True)
    End Sub

    Private Sub cmdPrecedente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrecedente.Click
        If Salva() Then dcCaum.MovePrevious()
    End Sub

    Private Sub cmdSuccessivo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSuccessivo.Click
        If Salva() Then dcCaum.MoveNext()
    End Sub

    ''' <summary>Writes the changes (the reason needs a code and a description).</summary>
    Public Function Salva() As Boolean
        Me.ValidateChildren()
        dcCaum.EndEdit()
        If Not oCleCaum.RecordIsChanged Then Return True
        Dim dtr As DataRowView = TryCast(dcCaum.Current, DataRowView)
        If dtr IsNot Nothing AndAlso (CLN__STD.NTSCInt(dtr!tb_codcaum) = 0 OrElse CLN__STD.NTSCStr(dtr!tb_descaum).Trim = "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 0, "Indicare codice e descrizione della causale"))
            Return False
        End If
        Try
            Return oCleCaum.Salva(False)
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function
End Class

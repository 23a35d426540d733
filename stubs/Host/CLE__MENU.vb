' Stand-in for the host's menu object (oMenu): the application, children opened by name, code
' lookups and settings through a data object, work table instance ids, and the report calls. A
' report is not rendered: each request (report file, formulas, selection, sort) is appended to
' the text file reports.txt in the report folder.
Imports System.IO

Public Class CLE__MENU
    Public App As CLE__APP
    Public oCleComm As Object = Nothing
    Public ReportSetprinter As Boolean = False
    Public ReportUseLastPrinter As Boolean = True

    Private oCld As CLD__BASE
    Private ReadOnly dicJob As New Dictionary(Of Integer, List(Of String))
    Private nUltimoJob As Integer = 0

    Public Sub New(ByVal oApp As CLE__APP)
        App = oApp
        oCleComm = New CLELBMENU(oApp)
    End Sub

    ''' <summary>The host's data object (a CLD__BASE on the application) the menu's lookups go to.</summary>
    Public ReadOnly Property oCldMenu() As CLD__BASE
        Get
            If oCld Is Nothing Then
                oCld = New CLD__BASE
                oCld.Init(App)
            End If
            Return oCld
        End Get
    End Property

    ''' <summary>Whether module strNome runs on a remote server (never here: everything is local).</summary>
    Public Function Remoting(ByVal strNome As String, ByRef strServer As String, ByRef strPort As String) As Boolean
        Return False
    End Function

    '-------------------------------------------------------------------------------------------
    ' children
    '-------------------------------------------------------------------------------------------
    ''' <summary>Creates the child form strNomeClasse (or its customisation), calls its
    ''' Init(Me, param, ditta) and shows it. Returns the form, Nothing when it could not start.</summary>
    Public Function RunChild(ByVal strNomeProg As String, ByVal strNomeClasse As String, Optional ByVal strTitolo As String = "",
                             Optional ByVal strDitta As String = "", Optional ByVal oFiller1 As Object = Nothing,
                             Optional ByVal oFiller2 As Object = Nothing, Optional ByVal oFiller3 As Object = Nothing,
                             Optional ByVal strParam As String = "", Optional ByVal bModale As Boolean = False) As Object
        Dim frm As Object
        Try
            frm = HostLoader.CreaOggetto(strNomeClasse)
            Dim oPar As New CLE__CLDP
            oPar.strParam = strParam
            If Not CBool(frm.Init(Me, oPar, strDitta)) Then Return Nothing
            If strTitolo <> "" Then frm.Text = strTitolo
            If bModale Then frm.ShowDialog() Else frm.Show()
            Return frm
        Catch ex As Exception
            App.MsgBoxErr(CLN__STD.GestError(ex, Me))
            Return Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------------------------
    ' data lookups and settings (handed to the data object)
    '-------------------------------------------------------------------------------------------
    Public Function ValCodiceDb(ByVal strCodice As String, ByVal strDitta As String, ByVal strTabella As String,
                                ByVal strTipo As String, Optional ByRef strDescr As String = "",
                                Optional ByRef dttOut As DataTable = Nothing, Optional ByVal strFiltro1 As String = "",
                                Optional ByVal strFiltro2 As String = "", Optional ByVal strFiltro3 As String = "") As Boolean
        Return oCldMenu.ValCodiceDb(strCodice, strDitta, strTabella, strTipo, strDescr, dttOut, strFiltro1, strFiltro2, strFiltro3)
    End Function

    Public Function GetSettingBus(ByVal strProg As String, ByVal strSezione As String, ByVal strSottoSez As String,
                                  ByVal strChiave As String, ByVal strDefault As String, ByVal strTipo As String,
                                  ByVal strDefault2 As String) As String
        Return oCldMenu.GetSettingBus(strProg, strSezione, strSottoSez, strChiave, strDefault, strTipo, strDefault2)
    End Function

    '-------------------------------------------------------------------------------------------
    ' work table instance ids (column instid)
    '-------------------------------------------------------------------------------------------
    ''' <summary>A new instance id for the work table: one above the highest it holds.</summary>
    Public Function GetTblInstId(ByVal strTabella As String, Optional ByVal bFiller As Boolean = False) As Integer
        Dim dtt As DataTable = oCldMenu.OpenRecordset("SELECT MAX(instid) AS maxid FROM " & strTabella)
        Dim n As Integer = 0
        If dtt IsNot Nothing AndAlso dtt.Rows.Count > 0 Then n = CLN__STD.NTSCInt(dtt.Rows(0)!maxid)
        Return n + 1
    End Function

    ''' <summary>Removes the rows of one instance from a work table.</summary>
    Public Sub ResetTblInstId(ByVal strTabella As String, ByVal bFiller As Boolean, ByVal lInstId As Integer)
        Using conn As System.Data.Common.DbConnection = oCldMenu.ApriDB(), cmd As System.Data.Common.DbCommand = conn.CreateCommand()
            cmd.CommandText = "DELETE FROM " & strTabella & " WHERE instid = @instid"
            Dim p As System.Data.Common.DbParameter = cmd.CreateParameter()
            p.ParameterName = "@instid"
            p.Value = lInstId
            cmd.Parameters.Add(p)
            If conn.State <> ConnectionState.Open Then conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    '-------------------------------------------------------------------------------------------
    ' reports: recorded, not rendered
    '-------------------------------------------------------------------------------------------
    ''' <summary>File the report requests are recorded in.</summary>
    Public ReadOnly Property ReportLogFile() As String
        Get
            Return Path.Combine(App.RptDir, "reports.txt")
        End Get
    End Property

    ''' <summary>Opens a print job for strReport; returns the 2-D array of jobs (column 0 unused,
    ''' row 0 = job number, row 1 = report file, row 2 = the report's stored selection formula).</summary>
    Public Function ReportPEInit(ByVal strDitta As String, ByVal frm As Object, ByVal strProg As String, ByVal strSezione As String,
                                 ByVal strFiller As String, ByVal nFiller As Integer, ByVal nDestin As Integer, ByVal strReport As String,
                                 ByVal bFiller1 As Boolean, ByVal strTitolo As String, Optional ByVal bFiller2 As Boolean = False) As Object
        nUltimoJob += 1
        dicJob(nUltimoJob) = New List(Of String) From {
            "report " & strReport & " (" & strProg & "/" & strSezione & ") ditta " & strDitta & " titolo """ & strTitolo & """ destinazione " & If(nDestin = 0, "video", "stampante")}
        Dim a(2, 1) As Object
        a(0, 1) = nUltimoJob
        a(1, 1) = strReport
        a(2, 1) = ""
        Return a
    End Function

    Private Function Annota(ByVal nJob As Integer, ByVal strRiga As String) As Integer
        If Not dicJob.ContainsKey(nJob) Then Return 0
        dicJob(nJob).Add(strRiga)
        Return 1
    End Function

    Public Function PESetFormula(ByVal nJob As Integer, ByVal strNome As String, ByVal strValore As String) As Integer
        Return Annota(nJob, "formula " & strNome & " = " & strValore)
    End Function

    Public Function PESetSelectionFormula(ByVal nJob As Integer, ByVal strFormula As String) As Integer
        Return Annota(nJob, "selezione " & strFormula)
    End Function

    Public Function PESetNthSortField(ByVal nJob As Integer, ByVal nPos As Integer, ByVal strCampo As String, ByVal nDirezione As Integer) As Integer
        Return Annota(nJob, "ordinamento " & nPos & " " & strCampo & " " & nDirezione)
    End Function

    ''' <summary>Runs the job: its request is appended to the report log file.</summary>
    Public Function ReportPEVai(ByVal nJob As Integer) As Integer
        If Not dicJob.ContainsKey(nJob) Then Return 0
        Directory.CreateDirectory(App.RptDir)
        File.AppendAllText(ReportLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & String.Join(vbCrLf & "  ", dicJob(nJob)) & vbCrLf)
        dicJob.Remove(nJob)
        Return 1
    End Function

    ''' <summary>Printer setup: there is no printer here; the request is recorded.</summary>
    Public Sub ReportImposta(ByVal frm As Object)
        Directory.CreateDirectory(App.RptDir)
        File.AppendAllText(ReportLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " imposta stampante" & vbCrLf)
    End Sub
End Class

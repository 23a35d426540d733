' Stand-in for the host's standard class CLELBMENU: the shared commercial functions the menu hands
' to every entity (oMenu.oCleComm, an entity's oCleComm): lots created from a document line, the
' price of an article for a customer (LISTINI), the components of a bill of materials (MOVDIS),
' and the document totals (OutTestata).
Public Class CLELBMENU
    Public oApp As CLE__APP
    Public ocldBase As CLD__BASE

    ''' <summary>Totals of a document header, filled by CLEMGDOCU.CalcolaTotali.</summary>
    Public Class OutTestata
        Public dTotQuant As Decimal = 0
        Public dTotColli As Decimal = 0
        Public dTotMerce As Decimal = 0
        Public dTotDoc As Decimal = 0
    End Class

    Public Sub New(ByVal App As CLE__APP)
        oApp = App
        ocldBase = New CLD__BASE
        ocldBase.Init(App)
    End Sub

    ''' <summary>Creates the next lot of article dtrEC!ec_codart (ANALOTTI) for the document line;
    ''' its number in strCodOut.</summary>
    Public Function CreaAnalottiDaDoc(ByVal strDitta As String, ByVal dtrET As DataRow, ByVal dtrEC As DataRow,
                                      ByRef strCodOut As String, ByRef strErr As String) As Boolean
        strErr = ""
        Dim strCodart As String = CLN__STD.NTSCStr(dtrEC!ec_codart)
        If strCodart.Trim = "" Then
            strErr = oApp.Tr(Me, 0, "Articolo non indicato: lotto non creato")
            Return False
        End If
        Dim dtt As DataTable = HostDati.Leggi("SELECT MAX(alo_lotto) FROM analotti WHERE codditt = @p0 AND alo_codart = @p1", strDitta, strCodart)
        Dim lLotto As Integer = CLN__STD.NTSCInt(dtt.Rows(0)(0)) + 1
        Dim dtData As Date = If(dtrET.Table.Columns.Contains("et_datdoc"), CLN__STD.NTSCDate(dtrET!et_datdoc), Date.Today)
        HostDati.Esegui("INSERT INTO analotti (codditt, alo_codart, alo_lotto, alo_lottox, alo_descr, alo_dtprep, alo_ultagg)" &
                        " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", strDitta, strCodart, lLotto, lLotto.ToString, "", dtData, Date.Now)
        strCodOut = lLotto.ToString
        Return True
    End Function

    ''' <summary>The price of oCond.Input.strCodart for the customer (else the general one) in list
    ''' oCond.Input.nListino valid at oCond.Input.dtDatdoc (LISTINI); False when none.</summary>
    Public Function CercaCondCommerciali(ByRef oCond As NTSCondCommerciali) As Boolean
        With oCond.Input
            Dim dtt As DataTable = HostDati.Leggi("SELECT lc_prezzo FROM listini WHERE lc_codart = @p0 AND lc_listino = @p1" &
                                                  " AND lc_conto IN (@p2, 0) AND lc_datagg <= @p3 AND lc_datscad >= @p3 ORDER BY lc_conto DESC",
                                                  .strCodart, .nListino, .lConto, .dtDatdoc)
            oCond.OutputPrezzo.dPrezzo = 0
            If dtt.Rows.Count = 0 Then Return False
            oCond.OutputPrezzo.dPrezzo = CLN__STD.NTSCDec(dtt.Rows(0)!lc_prezzo)
            Return True
        End With
    End Function

    ''' <summary>The components of the bill of materials of strCodart valid at dtData (MOVDIS) into
    ''' dtt: md_codfigli and md_quant for dQta of the parent. False (strMsg empty) when it has none.</summary>
    Public Function TrattaDbDoc_TrovaFiglieLav(ByRef dtt As DataTable, ByRef dtt2 As DataTable, ByVal strTipoArtConf As String,
                                               ByVal bUsaFiltroCommessa As Boolean, ByVal bRiportaFasiFantasmi As Boolean,
                                               ByVal bUsaFiltroPadre As Boolean, ByVal strDitta As String, ByRef strMsg As String,
                                               ByVal strCodart As String, ByVal nFase As Integer, ByVal nLivello As Integer,
                                               ByVal dtData As Date, ByVal lCommessa As Integer, ByVal strSubcomm As String,
                                               ByVal nFiller1 As Integer, ByVal dtData2 As Date, ByVal dQta As Decimal,
                                               ByVal dQta2 As Decimal, ByVal nFiller2 As Integer, ByVal strFiller1 As String,
                                               ByVal nFiller3 As Integer, ByRef nErrAt As Integer, ByRef dQtaRis As Decimal,
                                               ByVal strFiller2 As String, ByVal strFiller3 As String, ByVal strFiller4 As String,
                                               ByVal nFiller4 As Integer, ByRef nRis1 As Integer, ByRef nRis2 As Integer,
                                               ByRef nRis3 As Integer, ByRef nRis4 As Integer, ByVal bFiller1 As Boolean,
                                               ByVal strFiller5 As String, ByVal strFiller6 As String, ByVal nFiller5 As Integer,
                                               ByVal nFiller6 As Integer, ByVal strFiller7 As String, ByVal strFiller8 As String,
                                               Optional ByVal strFiller9 As String = "", Optional ByVal strFiller10 As String = "",
                                               Optional ByVal strFiller11 As String = "", Optional ByVal strFiller12 As String = "",
                                               Optional ByVal strFiller13 As String = "", Optional ByVal nCodStab As Integer = 0) As Boolean
        strMsg = ""
        dtt = HostDati.Leggi("SELECT md_codfigli, md_quant * @p2 AS md_quant FROM movdis WHERE codditt = @p0 AND md_coddb = @p1" &
                             " AND md_dtinval <= @p3 AND md_dtfival >= @p3", strDitta, strCodart, dQta, dtData)
        dtt2 = dtt.Clone
        dQtaRis = dQta
        Return dtt.Rows.Count > 0
    End Function
End Class

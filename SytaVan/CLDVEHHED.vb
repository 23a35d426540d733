' Builds text export files from document headers and their detail rows in the company database,
' and writes them to disk. Elabora is the entry point: it resets the three shared line arrays and
' dispatches on the layout name to a builder such as Conferme. It then writes whichever arrays
' were filled to files under Percorso and can open each one in notepad. Builders append one line
' at a time to RigheEdi, growing it with ReDim Preserve, so these arrays carry state from the
' builder to the writing step and must be reset before each run. GetCampoTabella is a single-field
' lookup the builders call.
#Region "Imports"

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.IO
Imports DevExpress

#End Region

Partial Public Class CLDVEHHED
    Inherits CLD__BASE

    ''' <summary>
    ''' Main output buffer. Elabora writes it to NomeFile only when element 0 is non-empty, so a
    ''' builder that reports failure resets it to one empty element.
    ''' </summary>
    Public RigheEdi() As String

    ''' <summary>
    ''' Second output buffer, written to the same path as RigheEdi when its element 0 is non-empty;
    ''' if both buffers have content, this later write replaces the first file.
    ''' </summary>
    Public RigheCorpo() As String

    ''' <summary>
    ''' Summary lines. Element 0 is never written: lines from index 1 go to RIEPILOGO.TXT, and
    ''' Elabora tests element 1 to decide whether a summary exists.
    ''' </summary>
    Public Righe() As String

    '********************************************************************
    '*** Legge il valore di un campo di una tabella
    '********************************************************************
    Public Overridable Function GetCampoTabella(NomeTabella As String, NomeCampo As String, ClausolaWhere As String) As String

        Dim Filtro As String = ""
        Dim dt As DataTable = New DataTable()
        Dim Conn As DbConnection = Nothing
        ' Returned when no row matches or the field is DBNull, so callers get "0" rather than an
        ' empty string; only the error path returns the empty string.
        Dim Valore As String = "0"

        Try
            '---- Apre la connessione se non esiste già
            Conn = Me.ApriDB(CLE__APP.DBTIPO.DB__AZI)

            ' The read runs inside a transaction on the connection opened above. ChiudiTrans ends
            ' it before the connection is closed.
            ApriTrans(Conn)

            '---- Crea il filtro
            Filtro = "SELECT " & NomeCampo & " as ValoreCampo from " & NomeTabella & " where " & ClausolaWhere

            '---- Apre il recordset
            dt = OpenRecordset(Filtro, CLE__APP.DBTIPO.DB__AZI, Nothing)

            ' Only the first row is read, and any further matches are ignored.
            If dt.Rows.Count > 0 Then

                If Not IsDBNull(dt.Rows(0).Item("ValoreCampo")) Then
                    Valore = dt.Rows(0).Item("ValoreCampo").ToString()
                End If

            End If

            '---- Svuota il RecordSet e chiude la transazione
            dt.Clear()
            ChiudiTrans()
            Conn.Close()
            Return Valore

        Catch err As Exception

            '---- Annulla la transazione
            If Me.IsInTrans Then
                ' Rollback happens only if a transaction is still open, so a failure before
                ' ApriTrans or after ChiudiTrans skips it.
                AnnullaTrans()
            End If
            If Not Conn Is Nothing Then Conn.Close()

            '---- Gestione errori 
            GestErr(err, Me, "cldvehhed.GetCampoTabella")
            Return ""

        End Try

    End Function

    Public Overridable Sub Elabora(tipoStampa As Integer, tracciato As String, Percorso As String, NomeFile As String, NomeFilesec As String, Rea As String, RiferimentoEdiCliente As String, Codpaga As String, DesPaga As String, anno As Int32, serie As String, Dest As Integer, PartitaIVASede As String, dataInizio As String, dataFine As String, daNumdoc As Integer, aNumdoc As Integer, ByRef VociTrasmesse As Integer, TipoFile As String, ByRef ProgrFile As Int32, tipidoc As String, PartitaIvaCliente As String, NomeCliente As String)
        Dim NomePartenza As String = ""
        Dim NomePartenza1 As String = ""
        Dim i As Integer = 0
        'Apertura NotePad
        Try
            ' Reset all buffers so lines from a previous call do not leak into this run. Righe
            ' gets index 1 empty, so the summary test below fails unless something fills it.
            ReDim RigheEdi(0)
            RigheEdi(0) = ""
            ReDim RigheCorpo(0)
            RigheCorpo(0) = ""
            ReDim Righe(2)
            Righe(0) = ""
            Righe(1) = ""
            Dim wret As Integer
            ' An unknown layout name leaves all three buffers empty, so no file is written and
            ' notepad is not opened.
            Select Case tracciato

                Case "CONFERME"
                    If Not Conferme(Rea, RiferimentoEdiCliente, Codpaga, DesPaga, dataInizio, dataFine, daNumdoc, aNumdoc, anno, serie, PartitaIVASede, VociTrasmesse, PartitaIvaCliente) Then
                        ' A builder returning False discards everything it appended by shrinking
                        ' RigheEdi back to one empty line, which suppresses the file.
                        ReDim RigheEdi(0)
                        RigheEdi(0) = ""
                    End If

                Case "BOLLE"
                    If Not Bolle(Rea, RiferimentoEdiCliente, Codpaga, DesPaga, dataInizio, dataFine, daNumdoc, aNumdoc, anno, serie, PartitaIVASede, VociTrasmesse, TipoFile, ProgrFile, tipidoc, PartitaIvaCliente, NomeCliente) Then
                        ReDim RigheEdi(0)
                        RigheEdi(0) = ""
                    End If

                Case "FATTURE"
                    If Not Fatture(Rea, RiferimentoEdiCliente, Codpaga, DesPaga, dataInizio, dataFine, daNumdoc, aNumdoc, anno, serie, PartitaIVASede, VociTrasmesse, TipoFile, ProgrFile, tipidoc, PartitaIvaCliente, NomeCliente) Then
                        ReDim RigheEdi(0)
                        RigheEdi(0) = ""
                    End If

            End Select

            ' #FAT is replaced only for a positive start number, e.g. a name CONF#FAT.TXT with
            ' daNumdoc 12 becomes CONF12.TXT. With 0 the placeholder stays in the name.
            If daNumdoc > 0 Then
                NomeFile = NomeFile.Replace("#FAT", daNumdoc.ToString)
            End If

            ' The date placeholders become eight-digit yyyyMMdd strings from the range bounds.
            NomeFile = NomeFile.Replace("#DFIN", NTSCDate(dataFine).ToString("yyyyMMdd"))
            NomeFile = NomeFile.Replace("#DINI", NTSCDate(dataInizio).ToString("yyyyMMdd"))
            If Not IO.Directory.Exists(Percorso) Then IO.Directory.CreateDirectory(Percorso)
            ' An existing file of the same name is deleted and rewritten. Every line, the last
            ' included, is followed by CR LF.
            If RigheEdi(0) <> "" Then
                NomePartenza = Path.Combine(Percorso, NomeFile)
                'creo file
                If IO.File.Exists(NomePartenza) = True Then
                    IO.File.Delete(NomePartenza)
                End If
                Dim oWrite As IO.StreamWriter
                oWrite = New IO.StreamWriter(NomePartenza)
                For i = 0 To UBound(RigheEdi)
                    oWrite.Write(RigheEdi(i) & vbCrLf)
                Next

                oWrite.Close()
                ' tipoStampa -1 writes silently. Any other value starts notepad without waiting
                ' (Wait is False), so this method returns while the editor is still open.
                If tipoStampa <> -1 Then
                    wret = Shell("C:\Windows\system32\notepad.exe " & NomePartenza,
                           AppWinStyle.NormalFocus, False, -1)
                End If
            End If
            If RigheCorpo(0) <> "" Then
                ' Uses the same name as the RigheEdi file, so when both buffers have content only
                ' this one survives on disk.
                NomePartenza1 = Path.Combine(Percorso, NomeFile)
                'creo file
                If IO.File.Exists(NomePartenza1) = True Then
                    IO.File.Delete(NomePartenza1)
                End If
                Dim oWrite As IO.StreamWriter
                oWrite = New IO.StreamWriter(NomePartenza1)
                For i = 0 To UBound(RigheCorpo)
                    oWrite.Write(RigheCorpo(i) & vbCrLf)
                Next

                oWrite.Close()
                If tipoStampa <> -1 Then
                    wret = Shell("C:\Windows\system32\notepad.exe " & NomePartenza1,
                           AppWinStyle.NormalFocus, False, -1)
                End If
            End If
            If Righe(1) <> "" Then  'riepilogo
                ' The summary always goes to a fixed name in the same folder, replacing any
                ' earlier summary.
                NomePartenza1 = Path.Combine(Percorso, "RIEPILOGO.TXT")
                If IO.File.Exists(NomePartenza1) = True Then
                    IO.File.Delete(NomePartenza1)
                End If
                Dim oWrite As IO.StreamWriter
                oWrite = New IO.StreamWriter(NomePartenza1)
                ' Starting at 1 skips the unused element 0.
                For i = 1 To UBound(Righe)
                    oWrite.Write(Righe(i) & vbCrLf)
                Next

                oWrite.Close()
                If tipoStampa <> -1 Then
                    wret = Shell("C:\Windows\system32\notepad.exe " & NomePartenza1,
                         AppWinStyle.NormalFocus, False, -1)
                End If
            End If
        Catch err As Exception

            ' Rolls back only if a transaction is still marked open on this object. The error is
            ' then reported and the method returns normally.
            If Me.IsInTrans Then
                AnnullaTrans()
            End If

            GestErr(err, Me, "BNVEHPAR.Elabora")

        End Try

    End Sub


    Public Overridable Function Conferme(rea As String, RiferimentoEDICliente As String, CodPaga As String, DesPaga As String, dataInizio As String, dataFine As String, daNumdoc As Integer, aNumdoc As Integer, anno As Integer, serie As String, PartitaIVASede As String, ByRef VociTrasmesse As Integer, PartitaIvaCliente As String) As Boolean

        ' Becomes True as soon as any header matches, so the result is True even when no header
        ' has detail rows. It is False when nothing matches or on error.
        Dim bolletrasferite As Boolean = False
        ' Last filled index of RigheEdi. Starting at -1 makes the first segment land at index 0,
        ' overwriting the empty line left by Elabora.
        Dim i As Integer = -1
        Dim j As Integer = 0
        Dim filtro As String = ""
        Dim dt As DataTable = New DataTable()
        Dim dtMovimenti As DataTable = New DataTable()
        Dim aliquotaIvaPrecedente As Integer = 0
        j = 1
        VociTrasmesse = 0

        Try

            ' Headers of type R within the number range, series, date range and account, ordered
            ' by number so that segments come out in document order. PartitaIvaCliente is
            ' converted with NTSCInt and used as the account code.
            filtro = "Select testord.*, anagra.* from testord inner join anagra on testord.td_conto=anagra.an_conto WHERE testord.td_numord>=" & daNumdoc & " and testord.td_numord <=" & aNumdoc & " and testord.td_serie=" & CStrSQL(serie) & " and testord.td_conto=" & NTSCInt(PartitaIvaCliente) & " and testord.td_tipork='R' " & " and testord.td_datord BETWEEN " & CDataSQL(dataInizio) & " AND " & CDataSQL(dataFine) & "  order by testord.td_numord"
            dt = OpenRecordset(filtro, CLE__APP.DBTIPO.DB__AZI, Nothing)
            If dt.Rows.Count > 0 Then
                bolletrasferite = True
            End If
            For Each r As DataRow In dt.Rows
                ' VociTrasmesse counts headers, not lines. The company VAT number is re-read for
                ' every header and replaces the caller's PartitaIVASede before it reaches the
                ' first segment.
                VociTrasmesse += 1
                'codici anagrafica
                PartitaIVASede = NTSCStr(GetCampoTabella("TABANAZ", "tb_azpiva", "tb_codanaz=1"))
                'BGM-----------------------------------------------o
                i += 1
                ' Each segment grows the array by one, copying it each time. Per header the order
                ' is BGM, NAS, NAB, NAD, DTM, then per detail row a LIN line plus discount lines,
                ' then CNT.
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaBGMordini(r, PartitaIVASede, RiferimentoEDICliente)
                'NAS-----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaNASordini()
                'NAB-----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaNAB(NTSCInt(r("td_conto")))
                'NAD-----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaNADordini(r, NTSCInt(r("td_conto")))
                'DTM-----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaDTM(r)
                ' Detail rows of this header, matched on type, number, series and year. Rows whose
                ' article code is D or M are left out.
                filtro = "select * from MOVORD where (mo_codart<>'D' and mo_codart<>'M') and  mo_tipork=" & CStrSQL(r("td_tipork")) & " and mo_numord=" & NTSCInt(r("td_numord")) & " and mo_serie=" & CStrSQL(r("td_serie")) & " and mo_anno=" & NTSCInt(r("td_anno"))
                dtMovimenti = OpenRecordset(filtro, CLE__APP.DBTIPO.DB__AZI, Nothing)
                If dtMovimenti.Rows.Count > 0 Then
                    bolletrasferite = True
                    For Each mo As DataRow In dtMovimenti.Rows
                        aliquotaIvaPrecedente = NTSCInt(mo.Item("mo_codiva"))
                        'LINEA RIGA" 
                        i += 1
                        ReDim Preserve RigheEdi(i)
                        RigheEdi(i) = CreaLINordini(0, mo)

                        ' Each non-zero discount adds one line carrying the discounts up to that
                        ' level. For example, scont1 10 and scont2 5 give one line with (10,0,0)
                        ' and one with (10,5,0); a zero scont1 with a non-zero scont2 gives only
                        ' (0,5,0).
                        If NTSCDec(mo("mo_scont1")) <> 0 Then
                            i += 1
                            ReDim Preserve RigheEdi(i)
                            RigheEdi(i) = CreaALDConferme(mo, NTSCDec(mo("mo_scont1")), 0, 0)
                        End If
                        If NTSCDec(mo("mo_scont2")) <> 0 Then
                            i += 1
                            ReDim Preserve RigheEdi(i)
                            RigheEdi(i) = CreaALDConferme(mo, NTSCDec(mo("mo_scont1")), NTSCDec(mo("mo_scont2")), 0)
                        End If
                        If NTSCDec(mo("mo_scont3")) <> 0 Then
                            i += 1
                            ReDim Preserve RigheEdi(i)
                            RigheEdi(i) = CreaALDConferme(mo, NTSCDec(mo("mo_scont1")), NTSCDec(mo("mo_scont2")), NTSCDec(mo("mo_scont3")))
                        End If

                    Next
                End If
                ' Releases this header's detail table before the next header's query replaces the
                ' reference.
                dtMovimenti.Dispose()
                'CNT----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaCNTordini(r)
            Next

            ' Any exception instead returns False, which makes Elabora discard the buffer.
            Return bolletrasferite

        Catch err As Exception
            GestErr(err, Me, "BNVEHHED.Fatture")

            Return False

        End Try

    End Function

    Public Overridable Function BolleOld(rea As String, Partitaivacliente As String, CodPaga As String, DesPaga As String, dataInizio As String, dataFine As String, daNumdoc As Integer, aNumdoc As Integer, anno As Integer, serie As String, PartitaIVA As String, ByRef VociTrasmesse As Integer) As Boolean

        Dim filtro As String = ""
        Dim dt As DataTable = New DataTable()
        Dim dtMovimenti As DataTable = New DataTable()
        Dim aliquotaIvaPrecedente As Integer = 0
        Dim i As Integer = -1
        Dim j As Integer = 0
        Dim bolletrasferite As Boolean = False
        'gestione progressiva  per aliquote iva o complessiva
        j = 1
        VociTrasmesse = 0

        Try

            ' Headers of type B that are not yet invoiced (tm_numfat=0). Here the PartitaIVA
            ' parameter is used as the account code. The query is built before the loop, so
            ' replacing PartitaIVA inside the loop does not change it.
            filtro = "Select testmag.*, anagra.* from testmag inner join anagra on testmag.tm_conto=anagra.an_conto" & " WHERE testmag.tm_numdoc>=" & daNumdoc & " and testmag.tm_numdoc<= " & aNumdoc & " and testmag.tm_serie=" & CStrSQL(serie) & " and testmag.tm_conto=" & NTSCInt(PartitaIVA) & " and testmag.tm_tipork='B' and testmag.tm_numfat=0 and testmag.tm_datdoc BETWEEN " & CDataSQL(dataInizio) & " AND " & CDataSQL(dataFine) & "  order by testmag.tm_numdoc"
            dt = OpenRecordset(filtro, CLE__APP.DBTIPO.DB__AZI, Nothing)
            If dt.Rows.Count > 0 Then
                bolletrasferite = True
            End If
            For Each r As DataRow In dt.Rows
                VociTrasmesse += 1

                'codici anagrafica
                PartitaIVA = NTSCStr(GetCampoTabella("TABANAZ", "tb_azpiva", "tb_codanaz=1"))
                'BGM-----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                ' The company VAT number just read and the caller's Partitaivacliente both go into
                ' the BGM segment.
                RigheEdi(i) = CreaBGMbolle(r, PartitaIVA, Partitaivacliente)
                'RFF-----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaRFF(r)
                'NAD-----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                RigheEdi(i) = CreaNADbolle(r, NTSCInt(r("tm_conto")))
                filtro = "select * from MOVMAG where (mm_codart<>'D' and mm_codart<>'M') and  mm_tipork=" & CStrSQL(r("tm_tipork")) & " and mm_numdoc=" & NTSCInt(r("tm_numdoc")) & " and mm_serie=" & CStrSQL(r("tm_serie")) & " and mm_anno=" & NTSCInt(r("tm_anno"))
                dtMovimenti = OpenRecordset(filtro, CLE__APP.DBTIPO.DB__AZI, Nothing)
                If dtMovimenti.Rows.Count > 0 Then
                    bolletrasferite = True
                    For Each mm As DataRow In dtMovimenti.Rows
                        aliquotaIvaPrecedente = NTSCInt(mm.Item("mm_codiva"))
                        'LINEA RIGA" 
                        i += 1
                        ReDim Preserve RigheEdi(i)
                        ' The number passed is i + 1, the line's 1-based position in the whole
                        ' file, not a per-document row count. For example, the first row after
                        ' three header segments at indexes 0 to 2 has i = 3 and gets 4.
                        RigheEdi(i) = CreaLINbolle(i + 1, mm)
                    Next
                End If
                dtMovimenti.Dispose()
                'CNT----------------------------------------------o
                i += 1
                ReDim Preserve RigheEdi(i)
                ' CNT closes each header's block, after its detail lines.
                RigheEdi(i) = CreaCNTbolle(r)
            Next

            ' True if any header matched; an exception returns False instead.
            Return bolletrasferite

        Catch err As Exception
            GestErr(err, Me, "BNVEHHED.Bolle")

            Return False

        End Try


    End Function
End Class

' Selects the warehouse document headers for one customer VAT number, within a document-number
' range, a date range and a list of document types, and writes text records into the class array
' RigheEdi, one record per element. When TipoFile is "1" the records form an EDIFACT interchange:
' UNA and UNB once, then one UNH…UNT message per document with LIN/PIA/IMD/QTY/FTX groups per
' detail line, then a closing UNZ. Any other TipoFile produces a flat layout of BGM, NAS, NAI, FTT
' and PAT records, then DET/DES/RFN/TAX/ALD/NAD records per detail line, then IVA and TMA.
' NumeroRigheEdi is raised before each ReDim Preserve, so the array always ends exactly at the
' last written record.
Imports SytaVan.CLN__STD
Imports System.Math
Imports System.IO
Imports SytaVan.CLE__CLDOC
Imports SytaVan.CLE__APP
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports BusinessLogic
Imports NTSBusinessLogic
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress
Imports DevExpress.XtraBars
Imports System.Linq

Partial Public Class CLDVEHHED
    Inherits CLD__BASE

    ''' <summary>
    ''' Returns True when at least one header matches, even if no document has detail lines.
    ''' VociTrasmesse and ProgrFile are ByRef, so the caller gets the document count and the file
    ''' counter back. When no header matches, RigheEdi is left as it was.
    ''' </summary>
    Public Overridable Function Bolle(ByVal rea As String, ByVal RiferimentoEdiCliente As String, ByVal CodPaga As String, ByVal DesPaga As String, ByVal dataInizio As String, ByVal dataFine As String, ByVal daNumdoc As Integer, ByVal aNumdoc As Integer, ByVal anno As Integer, ByVal serie As String, ByVal PartitaIVASede As String, ByRef VociTrasmesse As Integer, ByVal TipoFile As String,
                   ByRef ProgrFile As Integer, ByVal TipiDoc As String, ByVal PartitaIvaCliente As String, ByVal NomeCliente As String) As Boolean
        Dim Vociok As Boolean = False
        ' Starting at -1 makes the first increment write to index 0. Each call therefore rebuilds
        ' RigheEdi from the start and drops any longer tail left by a previous call.
        Dim NumeroRigheEdi As Integer = -1
        ' Counts the segments of the current EDIFACT message, including UNH and UNT, for
        ' CreaUNTBolle.
        Dim nDx As Integer = 0
        Dim sSQL As String = ""
        Dim MyDt As New DataTable
        Dim MyDtMov As New DataTable
        Dim CodIva As Integer = 0

        nDx = 1
        VociTrasmesse = 0
        Try
            sSQL = "Select testmag.*, anagra.* from testmag inner join anagra on testmag.tm_conto=anagra.an_conto "
            ' TipiDoc is placed into the IN list exactly as given, so the caller must pass it
            ' already quoted and comma separated. The other values go through CStrSQL and
            ' CDataSQL.
            sSQL += String.Format("WHERE testmag.tm_numdoc BETWEEN {0} AND {1} AND anagra.an_pariva={2} AND testmag.tm_tipork IN ({3}) AND testmag.tm_datdoc BETWEEN {4} AND {5} ", daNumdoc, aNumdoc, CStrSQL(PartitaIvaCliente), TipiDoc, CDataSQL(dataInizio), CDataSQL(dataFine))
            ' Sorting by document number makes the messages, or flat blocks, appear in ascending
            ' number order.
            sSQL += " ORDER BY testmag.tm_numdoc"
            MyDt = OpenRecordset(sSQL)
            If MyDt.Rows.Count > 0 Then
                Vociok = True
                If TipoFile = "1" Then
                    NumeroRigheEdi += 1
                    ReDim Preserve RigheEdi(NumeroRigheEdi)
                    ' UNA is the EDIFACT service string advice. It declares ":" "+" "." "?" and
                    ' the apostrophe as the separators that the later segments rely on.
                    RigheEdi(NumeroRigheEdi) = "UNA:+.? '"
                    NumeroRigheEdi += 1
                    ' The counter is raised before UNB is built, so UNB and the closing UNZ both
                    ' use the incremented value.
                    ProgrFile = ProgrFile + 1
                    ReDim Preserve RigheEdi(NumeroRigheEdi)
                    RigheEdi(NumeroRigheEdi) = CreaUNBfatture(PartitaIVASede, RiferimentoEdiCliente, ProgrFile, NomeCliente)
                End If
                For Each MyRw As DataRow In MyDt.Rows
                    ' One is added per header, so VociTrasmesse ends up as the number of
                    ' documents, which is the number of messages in EDIFACT mode.
                    VociTrasmesse = VociTrasmesse + 1
                    ' Segment counting restarts for each document.
                    nDx = 0
                    ' The sender VAT number is reloaded from TABANAZ for every document. The
                    ' PartitaIVASede argument therefore reaches only CreaUNBfatture, which runs
                    ' before the loop.
                    PartitaIVASede = NTSCStr(GetCampoTabella("TABANAZ", "tb_azpiva", "tb_codanaz=1"))

                    If TipoFile = "1" Then
                        'GESTIONE TIPO FILE MESSAGGIO EDIFACT
                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaUNHfatture(MyRw, PartitaIVASede, PartitaIvaCliente)

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaBGM1fatture(MyRw, PartitaIVASede, PartitaIvaCliente)

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        ' Three DTM segments come from the same header row and differ only in the
                        ' qualifier passed.
                        RigheEdi(NumeroRigheEdi) = CreaDTM(MyRw, "137")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaDTM(MyRw, "95")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaRFFfatture("AAS", MyRw)

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaDTM(MyRw, "171")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaNAD2(MyRw, NTSCInt(MyRw.Item("tm_conto")), "BY")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaRFFfatture("VA", NTSCInt(MyRw.Item("tm_conto")), ":")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaNAD2(MyRw, NTSCInt(MyRw.Item("tm_conto")), "SU")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaRFFfatture("IT")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaNAD2(MyRw, NTSCInt(MyRw.Item("tm_conto")), "DP")

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaRFFfatture("IT", MyRw)

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        ' A fixed segment that closes the message header; the per-line groups
                        ' follow.
                        RigheEdi(NumeroRigheEdi) = "CPS+1'"

                        'QUA FINISCE L'INTESTAZIONE CON I DATI DEL CLIENTE E INIZIO DEI DATI RELATIVI ALLE RIGHE SUL DOCUMENTO PASSATO, CON CONSEGUENTE INIZIO VOCI CREATE TRAMITE RIGA
                        Dim riga As Integer = 0
                        sSQL = "SELECT movmag.*, testmag.* "
                        sSQL += "FROM testmag "
                        sSQL += "INNER JOIN movmag ON testmag.codditt = movmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc "
                        ' Kit rows (mm_flkit 'T') and articles 'D' and 'M' are left out. The join
                        ' also matches codditt, so only lines of the same company are read.
                        sSQL += "WHERE mm_flkit<>'T' AND (mm_codart<>'D' AND mm_codart<>'M') AND tm_tipork = " & CStrSQL(MyRw.Item("tm_tipork")) & " AND tm_numdoc =" & NTSCInt(MyRw.Item("tm_numdoc")) & " AND tm_serie=" & CStrSQL(MyRw.Item("tm_serie")) & " AND tm_anno=" & NTSCInt(MyRw.Item("tm_anno"))
                        MyDtMov = OpenRecordset(sSQL)
                        If MyDtMov.Rows.Count > 0 Then
                            Vociok = True


                            ' Each detail line adds exactly seven segments. Example: a header of
                            ' 13 segments (UNH through CPS) plus 2 lines gives 27, and CNT and UNT
                            ' bring nDx to 29.
                            For Each RigaDettaglio As System.Data.DataRow In MyDtMov.Rows
                                CodIva = NTSCInt(RigaDettaglio.Item("mm_codiva"))
                                riga = riga + 1
                                NumeroRigheEdi += 1
                                nDx = nDx + 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaLIN1(riga, RigaDettaglio)

                                NumeroRigheEdi += 1
                                nDx = nDx + 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaPIA1(RigaDettaglio, "SA")

                                NumeroRigheEdi += 1
                                nDx = nDx + 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaPIA1(RigaDettaglio, "IN")

                                NumeroRigheEdi += 1
                                nDx = nDx + 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaIMD1(RigaDettaglio)

                                NumeroRigheEdi += 1
                                nDx = nDx + 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaQTY1(RigaDettaglio, "12")

                                NumeroRigheEdi += 1
                                nDx = nDx + 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaQTY1(RigaDettaglio, "59")

                                NumeroRigheEdi += 1
                                nDx = nDx + 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaFTX1(RigaDettaglio)
                            Next

                        End If
                        MyDtMov.Dispose()

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        ' CNT closes the detail section before UNT.
                        RigheEdi(NumeroRigheEdi) = CreaCNT(MyRw)

                        NumeroRigheEdi += 1
                        nDx = nDx + 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        ' nDx already counts UNT itself, because it is raised just above this
                        ' call.
                        RigheEdi(NumeroRigheEdi) = CreaUNTBolle(MyRw, nDx)
                    Else
                        'GESTIONE TIPO FILE NON MESSAGGIO EDIFACT
                        NumeroRigheEdi += 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaBGMfatture(MyRw, PartitaIVASede, RiferimentoEdiCliente)
                        NumeroRigheEdi += 1

                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaNASfatture(rea)
                        NumeroRigheEdi += 1

                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaNAI(NTSCInt(MyRw.Item("tm_conto")))

                        NumeroRigheEdi += 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaFTT(3, MyRw)

                        NumeroRigheEdi += 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        RigheEdi(NumeroRigheEdi) = CreaPAT(MyRw, CodPaga, DesPaga)
                        ' CodIva is reset per document so that a value from the previous document
                        ' cannot reach CreaIVA.
                        CodIva = 0
                        ' Applies the same line filters as the EDIFACT branch, but reads MOVMAG
                        ' directly without joining testmag.
                        sSQL = "select * from MOVMAG where mm_flkit<>'T' and (mm_codart<>'D' and mm_codart<>'M') and  mm_tipork=" & CStrSQL(MyRw.Item("tm_tipork")) & " and mm_numdoc=" & NTSCInt(MyRw.Item("tm_numdoc")) & " and mm_serie=" & CStrSQL(MyRw.Item("tm_serie")) & " and mm_anno=" & NTSCInt(MyRw.Item("tm_anno"))
                        MyDtMov = OpenRecordset(sSQL)
                        If MyDtMov.Rows.Count > 0 Then
                            Vociok = True


                            For Each RigaDettaglio As System.Data.DataRow In MyDtMov.Rows
                                CodIva = NTSCInt(RigaDettaglio.Item("mm_codiva"))
                                NumeroRigheEdi += 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                ' CreaDET receives the 1-based position of this record in the
                                ' whole output, not the line number within the document. A DET
                                ' stored at index 7 gets 8.
                                RigheEdi(NumeroRigheEdi) = CreaDET(NumeroRigheEdi + 1, RigaDettaglio)

                                NumeroRigheEdi += 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaDES(RigaDettaglio)

                                ' Only documents of type "N" get an RFN record after each line
                                ' description.
                                If NTSCStr(MyRw("tm_tipork")) = "N" Then
                                    NumeroRigheEdi += 1
                                    ReDim Preserve RigheEdi(NumeroRigheEdi)
                                    RigheEdi(NumeroRigheEdi) = CreaRFN(MyRw)
                                End If

                                NumeroRigheEdi += 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                RigheEdi(NumeroRigheEdi) = CreaTAX(RigaDettaglio)

                                ' Discount records are cumulative. The second passes scont1 and
                                ' scont2, and the third passes all three. Discounts 10, 5 and 0
                                ' give two ALD records, (10,0,0) and (10,5,0). A zero scont1 with
                                ' a non-zero scont2 gives a single record (0,x,0).
                                If Not (NTSCDec(RigaDettaglio.Item("mm_scont1")) = 0) Then
                                    NumeroRigheEdi += 1
                                    ReDim Preserve RigheEdi(NumeroRigheEdi)
                                    RigheEdi(NumeroRigheEdi) = CreaALDfatture(RigaDettaglio, NTSCDec(RigaDettaglio.Item("mm_scont1")), 0, 0)

                                End If
                                If Not (NTSCDec(RigaDettaglio.Item("mm_scont2")) = 0) Then
                                    NumeroRigheEdi += 1
                                    ReDim Preserve RigheEdi(NumeroRigheEdi)
                                    RigheEdi(NumeroRigheEdi) = CreaALDfatture(RigaDettaglio, NTSCDec(RigaDettaglio.Item("mm_scont1")), NTSCDec(RigaDettaglio.Item("mm_scont2")), 0)

                                End If
                                If Not (NTSCDec(RigaDettaglio.Item("mm_scont3")) = 0) Then
                                    NumeroRigheEdi += 1
                                    ReDim Preserve RigheEdi(NumeroRigheEdi)
                                    RigheEdi(NumeroRigheEdi) = CreaALDfatture(RigaDettaglio, NTSCDec(RigaDettaglio.Item("mm_scont1")), NTSCDec(RigaDettaglio.Item("mm_scont2")), NTSCDec(RigaDettaglio.Item("mm_scont3")))

                                End If
                                NumeroRigheEdi += 1
                                ReDim Preserve RigheEdi(NumeroRigheEdi)
                                ' Each detail line ends with its own NAD record built from the
                                ' header and the line.
                                RigheEdi(NumeroRigheEdi) = CreaNADfatture(MyRw, NTSCInt(MyRw.Item("tm_conto")), RigaDettaglio)

                            Next RigaDettaglio
                        End If
                        MyDtMov.Dispose()

                        NumeroRigheEdi += 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        ' CodIva holds the code of the last detail line read. It is reset per
                        ' document, so a document with no lines gets code 0.
                        RigheEdi(NumeroRigheEdi) = CreaIVA(MyRw, CodIva)

                        NumeroRigheEdi += 1
                        ReDim Preserve RigheEdi(NumeroRigheEdi)
                        ' TMA closes the flat block of each document.
                        RigheEdi(NumeroRigheEdi) = CreaTMA(MyRw)
                    End If

                Next
                ' UNZ is written only once, after all messages, and only when some header was
                ' found.
                If TipoFile = "1" Then
                    'GESTIONE TIPO FILE MESSAGGIO EDIFACT
                    NumeroRigheEdi += 1
                    ReDim Preserve RigheEdi(NumeroRigheEdi)
                    ' The message count is VociTrasmesse. The reference is "MS", then the current
                    ' date as yyyyMMdd, then ProgrFile padded to four digits; ProgrFile 7 gives
                    ' "0007".
                    RigheEdi(NumeroRigheEdi) = String.Format("UNZ+{0}+MS{1:yyyyMMdd}{2:0000}'", VociTrasmesse, Date.Now, ProgrFile)
                End If

            End If
            ' Vociok is already True whenever MyDt had rows, so the later assignments inside the
            ' detail checks do not change the result.
            Bolle = Vociok
        Catch ex As Exception
            ' On any exception the error goes to GestErr and False is returned. RigheEdi may then
            ' be partly written, and VociTrasmesse and ProgrFile may already be incremented.
            GestErr(ex, Me, "")
            Return False
        End Try

    End Function

End Class

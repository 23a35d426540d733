' Builds the lines of an EDIFACT invoice interchange in the RigheEdi array, one segment per
' element. Fatture reads invoice headers from testmag joined to anagra, then appends segments for
' each header and its detail rows. It uses either a full enveloped layout (TipoFile "1") or a
' shorter layout with no envelope. On the enveloped path the array index j and the per-message
' counter NumVoce advance together so the closing UNT can report the segment count. CreaUNBfatture
' supplies the interchange header, whose reference format must match the UNZ trailer written at
' the end of Fatture.
Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP

Partial Public Class CLDVEHHED
    Inherits CLD__BASE

    'TIPI DOCUMENTO: TipiDoc compattato ( Es. "'B','D',..."
    Public Overridable Function Fatture(ByVal rea As String, ByVal RferimentoEDICliente As String, ByVal CodPaga As String, ByVal DesPaga As String, ByVal dataInizio As String, ByVal dataFine As String, ByVal daNumdoc As Integer, ByVal aNumdoc As Integer, ByVal anno As Integer, ByVal serie As String, ByVal PartitaIVASede As String, ByRef VociTrasmesse As Integer, ByVal TipoFile As String, ByRef ProgrFile As Integer, ByVal TipiDoc As String, ByVal PartitaIvaCliente As String, ByVal NomeCliente As String) As Boolean
        ' Returns True when at least one header matches the filters, and False when none match or
        ' an exception occurs; the segments themselves are left in RigheEdi. On the enveloped path
        ' the caller's ProgrFile grows by one for each call that finds headers.
        Dim FattureTrovate As Boolean = False
        ' j is the index of the last written element of RigheEdi. Starting at -1 puts the first
        ' segment at index 0, and each ReDim Preserve sizes the array to j+1, so a call that finds
        ' headers rebuilds the array from index 0 and drops anything beyond what it writes.
        Dim j As Integer = -1
        ' NumVoce counts the segments of the current message from UNH to UNT inclusive; it is
        ' reset per header and only maintained on the enveloped path.
        Dim NumVoce As Integer = 0
        Dim VoceOra As String = ""
        Dim ssql As String = ""
        Dim dbTesta As DataTable = New DataTable
        Dim dbRighe As DataTable = New DataTable
        Dim CodIva As Integer = 0

        ' This ByRef output is reset before the query, so a call with no matching headers reports
        ' zero.
        VociTrasmesse = 0

        Try
            'I - TESTATA DOCUMENTO
            ssql = "Select testmag.*, anagra.* from testmag " +
            "inner join anagra on testmag.tm_conto=anagra.an_conto " +
            String.Format("WHERE testmag.tm_numdoc BETWEEN {0} AND {1} AND anagra.an_pariva={2} " +
                          "AND testmag.tm_tipork IN ({3}) " +
                          "AND testmag.tm_datdoc BETWEEN {4} AND {5} " +
                          " ORDER BY testmag.tm_numdoc", daNumdoc, aNumdoc, CStrSQL(PartitaIvaCliente), TipiDoc, CDataSQL(dataInizio), CDataSQL(dataFine))

            ' The query takes headers whose number lies in daNumdoc..aNumdoc, whose customer has
            ' the given VAT number, whose type is in TipiDoc and whose date lies in the range,
            ' ordered by number. TipiDoc is inserted verbatim into the IN clause, so it must
            ' already be a quoted, comma-separated list as the comment above the method shows.
            dbTesta = OpenRecordset(ssql)


            'Inizio fattura --------------------------------------------------------------------------------------------------
            If dbTesta.Rows.Count > 0 Then
                FattureTrovate = True

                ' On the enveloped layout the UNA service string advice and the UNB interchange
                ' header are written once per file, before any message.
                If TipoFile = "1" Then
                    j = j + 1
                    ReDim Preserve RigheEdi(j)
                    RigheEdi(j) = "UNA:+.? '"

                    j = j + 1
                    ' ProgrFile is incremented before UNB is built, so UNB and the UNZ trailer
                    ' carry the same new value: a caller passing 41 gets 0042 in both and 42 back.
                    ProgrFile = ProgrFile + 1
                    ReDim Preserve RigheEdi(j)
                    RigheEdi(j) = CreaUNBfatture(PartitaIVASede, RferimentoEDICliente, ProgrFile, NomeCliente)

                End If

                ' VociTrasmesse counts headers, one per message, and becomes the message count
                ' written in UNZ.
                For Each rowTesta As DataRow In dbTesta.Rows
                    VociTrasmesse = VociTrasmesse + 1
                    NumVoce = 0
                    ' PartitaIVASede is replaced here with the company VAT number read from
                    ' TABANAZ (tb_codanaz=1), so UNB above uses the caller's value while every
                    ' per-invoice segment uses the table value.
                    PartitaIVASede = NTSCStr(GetCampoTabella("TABANAZ", "tb_azpiva", "tb_codanaz=1"))

                    ' Each header becomes one message opened by UNH and closed by UNT; every
                    ' append raises both j and NumVoce, and skipping either would make the UNT
                    ' count or the array index wrong.
                    If TipoFile = "1" Then
                        'II - UNH --------------------------------------------------------------------------------- Inizio gruppo
                        j += 1
                        NumVoce += 1
                        ReDim Preserve RigheEdi(j)
                        ' UNH and BGM get the header row plus both VAT numbers; the customer VAT
                        ' number is the same value that filtered the header query.
                        RigheEdi(j) = CreaUNHfatture(rowTesta, PartitaIVASede, PartitaIvaCliente)


                        'III - BGM -------------------------------------------------------------------------------- Inizio gruppo
                        j += 1
                        NumVoce += 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaBGM1fatture(rowTesta, PartitaIVASede, PartitaIvaCliente)

                        ' - NAS --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        ' NAS is built from the rea parameter and the customer name, not from the
                        ' header row.
                        RigheEdi(j) = CreaNAS1fatture(rea, NomeCliente)
                        ' -NAS --------------------------------------------------------------------------------- Fine gruppo

                        ' - RFF --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        ' Five RFF segments follow, each built only from a fixed qualifier, so
                        ' their content does not vary per invoice; keeping this sequence keeps the
                        ' output unchanged.
                        RigheEdi(j) = CreaRFFfatture("VA")
                        ' - RFF --------------------------------------------------------------------------------- Fine gruppo

                        ' - RFF --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaRFFfatture("CCF")
                        ' - RFF --------------------------------------------------------------------------------- Fine gruppo


                        ' - RFF --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaRFFfatture("XA")
                        ' - RFF --------------------------------------------------------------------------------- Fine gruppo


                        ' - RFF --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaRFFfatture("CCN")
                        ' - RFF --------------------------------------------------------------------------------- Fine gruppo


                        ' - RFF --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaRFFfatture("CCV")
                        ' - RFF --------------------------------------------------------------------------------- Fine gruppo

                        'IV - NAI --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        NumVoce += 1
                        ReDim Preserve RigheEdi(j)
                        ' Buyer identification from the header's account code, followed by an RFF
                        ' that carries the same account code with the "+" argument.
                        RigheEdi(j) = CreaNAI1(NTSCInt(rowTesta("tm_conto")))
                        ' - RFF ---------------------------------------------------------------------------------
                        j = j + 1
                        NumVoce += 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaRFFfatture("VA", NTSCInt(rowTesta("tm_conto")), "+")

                        'IV - NAI --------------------------------------------------------------------------------- Fine Gruppo

                        'V - CUX ---------------------------------------------------------------------------------
                        j = j + 1 : NumVoce += 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaCUXfatture()

                        'VI - PAT --------------------------------------------------------------------------------
                        j = j + 1 : NumVoce += 1
                        ReDim Preserve RigheEdi(j)
                        ' PAT receives the caller's payment code and description rather than
                        ' values from the header row.
                        RigheEdi(j) = CreaPAT1(rowTesta, CodPaga, DesPaga, NomeCliente)

                        'RIGHE ------------------------------------------------------------------------------------------------
                        j = j + 1
                        NumVoce += 1
                        ReDim Preserve RigheEdi(j)
                        ' UNS "D" opens the detail section; the matching UNS "S" after the loop
                        ' closes it and must stay after the last detail segment.
                        RigheEdi(j) = CreaUNS("D")

                        ' Starts at 1 and is incremented before each DET, so the first detail line
                        ' is numbered 2.
                        Dim nRigaDettaglio As Integer = 1

                        ssql = "SELECT movmag.*, testmag.* "
                        ssql = ssql + "FROM testmag "
                        ssql = ssql + "INNER JOIN movmag ON testmag.codditt = movmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc "
                        'Filtro controllo visualizzazione righe kit
                        ssql += "WHERE mm_flkit<>'T' AND (mm_codart<>'D' AND mm_codart<>'M' AND mm_codart<>'PALLETS') AND mm_quant <> 0 AND tm_tiporkfat = " + CStrSQL(rowTesta("tm_tipork")) + " "
                        ssql = ssql + " AND tm_numfat =" + CStr(NTSCInt(rowTesta("tm_numdoc"))) + ""
                        ssql = ssql + " AND tm_alffat=" + CStrSQL(rowTesta("tm_serie")) + " "

                        ssql = ssql + " AND tm_annfat=" + CStr(NTSCInt(rowTesta("tm_anno"))) + " "
                        ' Picks the movement rows of every document whose invoice fields
                        ' (tm_tiporkfat, tm_numfat, tm_alffat, tm_annfat) point at this header, so
                        ' the lines of documents grouped under the invoice are gathered. Kit rows
                        ' flagged T, article codes D, M and PALLETS, and zero quantities are
                        ' excluded.
                        dbRighe = OpenRecordset(ssql)

                        If dbRighe.Rows.Count > 0 Then

                            FattureTrovate = True

                            For Each rowRighe As DataRow In dbRighe.Rows
                                CodIva = NTSCInt(rowRighe("mm_codiva"))

                                j = j + 1
                                nRigaDettaglio += 1
                                NumVoce += 1
                                ReDim Preserve RigheEdi(j)
                                RigheEdi(j) = CreaDET1(nRigaDettaglio, rowRighe, NomeCliente)

                                'IMD
                                j = j + 1
                                NumVoce += 1
                                ReDim Preserve RigheEdi(j)
                                RigheEdi(j) = CreaIMD(rowRighe)

                                ' DET, IMD and TRI are written for every line; the MEA, the QTY
                                ' with qualifier "59" or "47" and the per-line NAD are added only
                                ' for specific customer names.
                                If NomeCliente ="FARMAPRIME" Then
                                    j = j + 1
                                    NumVoce += 1
                                    ReDim Preserve RigheEdi(j)
                                    RigheEdi(j) = CreaMEA(rowRighe)
                                End If

                                j = j + 1
                                NumVoce += 1
                                ReDim Preserve RigheEdi(j)
                                RigheEdi(j) = CreaTRI(rowRighe)

                                If NomeCliente = "ESSELUNGA" Then
                                    j = j + 1
                                    NumVoce += 1
                                    ReDim Preserve RigheEdi(j)
                                    RigheEdi(j) = CreaQTY1(rowRighe, "59")
                                End If
                                If NomeCliente = "RIALTO" Then
                                    j = j + 1
                                    NumVoce += 1
                                    ReDim Preserve RigheEdi(j)
                                    RigheEdi(j) = CreaQTY1(rowRighe, "47")
                                End If

                                If NomeCliente = "ESSELUNGA" Then
                                    j = j + 1
                                    NumVoce += 1
                                    ReDim Preserve RigheEdi(j)

                                    RigheEdi(j) = CreaNAD1(rowTesta, NTSCInt(rowTesta("tm_conto")), rowRighe)

                                End If

                                ' One slot is reserved for types D and £ and filled with an RFF
                                ' whose qualifier follows the type: AAM for D, TF for £.
                                If NTSCStr(rowRighe("tm_tipork")) = "D" OrElse NTSCStr(rowRighe("tm_tipork")) = "£" Then
                                j = j + 1
                                NumVoce += 1
                                ReDim Preserve RigheEdi(j)
                                If NTSCStr(rowRighe("tm_tipork")) = "D" Then
                                    RigheEdi(j) = CreaRFFfatture("AAM", rowRighe)
                                End If
                                If NTSCStr(rowRighe("tm_tipork")) = "£" Then
                                    RigheEdi(j) = CreaRFFfatture("TF", rowRighe)
                                End If
                                End If

                            Next rowRighe
                        End If

                        ' Releases the detail table before the next header reuses the variable.
                        dbRighe.Dispose()

                        'Fine righe dettaglio -------------------------------------------------------------------------------

                        'terminatore di Sezione: RIGHE ------------------------------------------------------------------------

                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaUNS("S")

                        'Totali ------------------------------------------------------------------------

                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        ' The totals block is TMA, then three fixed FTX notes, then one TXS per
                        ' VAT slot.
                        RigheEdi(j) = CreaTMA1(rowTesta)

                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaFTX("CONTRIBUTO AMBIENTALE CONAI ASSOLTO OVE DOVUTO.")

                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaFTX("IL PRESENTE DOCUMENTO ASSOLVE GLI OBBLIGHI DEL D.L. 08/11/2021 N. 198")

                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaFTX("Ai fini dell applicazione dell aliquota IVA sul LATTE, Vi preghiamo di comunicare l eventuale ATTIVITA PREVALENTE DI TRASFORMAZIONE contattando l ufficio fatturazione al seguente indirizzo mail fatturazione@azienda.example")


                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        ' Slot 1 is always written; slots 2 to 4 only when their tm_imponib value
                        ' is non-zero, so taxable amounts in slots 1 and 3 only yield TXS 1 and
                        ' TXS 3.
                        RigheEdi(j) = CreaTXS(rowTesta, 1)

                        If NTSCDec(rowTesta("tm_imponib_2")) <> 0 Then
                            j = j + 1
                            NumVoce = NumVoce + 1
                            ReDim Preserve RigheEdi(j)
                            RigheEdi(j) = CreaTXS(rowTesta, 2)
                        End If
                        If NTSCDec(rowTesta("tm_imponib_3")) <> 0 Then
                            j = j + 1
                            NumVoce = NumVoce + 1
                            ReDim Preserve RigheEdi(j)
                            RigheEdi(j) = CreaTXS(rowTesta, 3)
                        End If
                        If NTSCDec(rowTesta("tm_imponib_4")) <> 0 Then
                            j = j + 1
                            NumVoce = NumVoce + 1
                            ReDim Preserve RigheEdi(j)
                            RigheEdi(j) = CreaTXS(rowTesta, 4)
                        End If


                        'UNT
                        j = j + 1
                        NumVoce = NumVoce + 1
                        ReDim Preserve RigheEdi(j)
                        ' NumVoce is raised for UNT before being passed, so the count includes UNH
                        ' and UNT. For a customer with no extras, one line of a type other than D
                        ' or £, and slots 2–4 zero: 13 segments through UNS D, 3 for the line, UNS
                        ' S, TMA, three FTX, TXS and UNT give 23.
                        RigheEdi(j) = CreaUNT(rowTesta, NumVoce, NomeCliente)
                    Else
                        'III - BGM -------------------------------------------------------------------------------- Inizio gruppo
                        j += 1
                        ReDim Preserve RigheEdi(j)
                        ' The shorter layout has no UNH/UNT and no counting: each header yields
                        ' BGM, NAS, NAI, FTT, PAT, the detail segments, then IVA and TMA.
                        RigheEdi(j) = CreaBGMfatture(rowTesta, PartitaIVASede, RferimentoEDICliente)

                        ' - NAS --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaNASfatture(rea)
                        ' -NAS --------------------------------------------------------------------------------- Fine gruppo

                        'IV - NAI --------------------------------------------------------------------------------- Inizio gruppo
                        j = j + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaNAI(NTSCInt(rowTesta("tm_conto")))
                        'IV - NAI --------------------------------------------------------------------------------- Fine Gruppo

                        ' - FTT ---------------------------------------------------------------------------------- Inizio Gruppo
                        j = j + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaFTT(3, rowTesta)
                        ' - FTT ---------------------------------------------------------------------------------- Fine Gruppo

                        'VI - PAT --------------------------------------------------------------------------------
                        j = j + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaPAT(rowTesta, CodPaga, DesPaga)
                        ' Reset so that a header with no detail rows passes 0 to CreaIVA;
                        ' otherwise CreaIVA gets the VAT code of the last detail row read.
                        CodIva = 0

                        ssql = "select * from MOVMAG where mm_flkit<>'T' and (mm_codart<>'D' and mm_codart<>'M') and  " +
                               "mm_tipork=" + CStrSQL(rowTesta("tm_tipork")) + " and " +
                               "mm_numdoc=" + CStr(NTSCInt(rowTesta("tm_numdoc"))) + " and " +
                               "mm_serie=" + CStrSQL(rowTesta("tm_serie")) + " and " +
                               "mm_anno=" + CStr(NTSCInt(rowTesta("tm_anno")))
                        ' Here the rows are those of the header document itself, matched on type,
                        ' number, series and year; kit rows and codes D and M are excluded, but
                        ' pallets and zero quantities are not filtered as on the enveloped path.
                        dbRighe = OpenRecordset(ssql)

                        If dbRighe.Rows.Count > 0 Then

                            FattureTrovate = True

                            For Each rowRighe As DataRow In dbRighe.Rows
                                CodIva = NTSCInt(rowRighe("mm_codiva"))

                                j = j + 1
                                ReDim Preserve RigheEdi(j)
                                ' The number passed to CreaDET is the array index j, not a
                                ' per-invoice counter, so it keeps rising across invoices in the
                                ' same call.
                                RigheEdi(j) = CreaDET(j, rowRighe)

                                j = j + 1
                                ReDim Preserve RigheEdi(j)
                                RigheEdi(j) = CreaDES(rowRighe)

                                ' RFN is added only for type N headers and is built from the
                                ' header row, so every line of such a document repeats the same
                                ' reference.
                                If NTSCStr(rowTesta("tm_tipork")) = "N" Then
                                    j = j + 1
                                    ReDim Preserve RigheEdi(j)
                                    RigheEdi(j) = CreaRFN(rowTesta)
                                End If

                                j = j + 1
                                ReDim Preserve RigheEdi(j)
                                RigheEdi(j) = CreaTAX(rowRighe)

                                ' Each non-zero discount adds an ALD carrying the discounts
                                ' cumulated so far. A line with scont1 10 and scont2 5 yields
                                ' (10,0,0) and then (10,5,0).
                                If NTSCDec(rowRighe("mm_scont1")) <> 0 Then
                                    j = j + 1
                                    ReDim Preserve RigheEdi(j)
                                    RigheEdi(j) = CreaALDfatture(rowRighe, NTSCDec(rowRighe("mm_scont1")), 0, 0)
                                End If

                                If NTSCDec(rowRighe("mm_scont2")) <> 0 Then
                                    j = j + 1
                                    ReDim Preserve RigheEdi(j)
                                    RigheEdi(j) = CreaALDfatture(rowRighe, NTSCDec(rowRighe("mm_scont1")), NTSCDec(rowRighe("mm_scont2")), 0)
                                End If

                                If NTSCDec(rowRighe("mm_scont3")) <> 0 Then
                                    j = j + 1
                                    ReDim Preserve RigheEdi(j)
                                    RigheEdi(j) = CreaALDfatture(rowRighe, NTSCDec(rowRighe("mm_scont1")), NTSCDec(rowRighe("mm_scont2")), NTSCDec(rowRighe("mm_scont3")))
                                End If

                                j = j + 1
                                ReDim Preserve RigheEdi(j)
                                ' NAD is written for every line on this path, whatever the
                                ' customer.
                                RigheEdi(j) = CreaNADfatture(rowTesta, NTSCInt(rowTesta("tm_conto")), rowRighe)

                            Next rowRighe
                        End If

                        dbRighe.Dispose()

                        'Fine righe dettaglio -------------------------------------------------------------------------------

                        'Totali ------------------------------------------------------------------------

                        j = j + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaIVA(rowTesta, CodIva)

                        j = j + 1
                        ReDim Preserve RigheEdi(j)
                        RigheEdi(j) = CreaTMA(rowTesta)
                    End If

                Next rowTesta

                ' UNZ closes the interchange with the message count. Its reference must equal the
                ' one CreaUNBfatture put in UNB: the bare four-digit progressive for two customer
                ' names, otherwise MS, the current date and the progressive.
                If TipoFile = "1" Then
                    j = j + 1
                    ReDim Preserve RigheEdi(j)
                    If NomeCliente = "ESSELUNGA" OrElse NomeCliente="RIALTO" Then
                        RigheEdi(j) = String.Format("UNZ+{0}+{1:0000}'", VociTrasmesse, ProgrFile)
                    Else
                        RigheEdi(j) = String.Format("UNZ+{0}+MS{1:yyyyMMdd}{2:0000}'", VociTrasmesse, Date.Now, ProgrFile)
                    End If

                End If

                'Fine fattura -------------------------------------------------------------------------

            End If

            ' Also reached when no header matched, returning False with RigheEdi untouched.
            Return FattureTrovate

        Catch ex As Exception
            ' Errors go to GestErr and the function returns False; RigheEdi may then hold a partly
            ' built file.
            GestErr(ex, Me)
            Fatture = False
        End Try
    End Function


    ''' <summary>
    ''' Builds "UNB+UNOB:1+sender:ZZ+recipient:qualifier+yyMMdd:HHmm+reference'" from the current
    ''' clock. The recipient qualifier is 14 for one customer name and ZZ otherwise. For two
    ''' customer names the reference is ProgrFile padded to four digits (7 gives 0007); for the rest
    ''' it is MS, yyyyMMdd and the padded progressive, matching the UNZ written by Fatture. It
    ''' returns an empty string after reporting any error to GestErr.
    ''' </summary>
    Public Overridable Function CreaUNBfatture(ByVal PARTITAIVA As String, ByVal PARTITAIVACLIENTE As String,
                                        ByVal ProgrFile As Integer, ByVal NomeCliente As String) As String


        Dim myrow As String = ""
        Try
            'SEGMENTO: INTERCHANGE HEADER

            myrow = "UNB+UNOB:1+"
            myrow += PARTITAIVA
            myrow += ":ZZ+"

            ' Fatture passes its RferimentoEDICliente argument here as the recipient identifier.
            myrow += PARTITAIVACLIENTE
            If NomeCliente = "UNICOOP" Then
                myrow += ":14+"

            Else
                myrow += ":ZZ+"

            End If
            myrow += Date.Now.ToString("yyMMdd")
            If NomeCliente = "ESSELUNGA" OrElse NomeCliente = "RIALTO" Then
                myrow += String.Format(":{0:HHmm}+", Date.Now)
                myrow += ProgrFile.ToString("0000")
            Else
                myrow += String.Format(":{0}+MS", Date.Now.ToString("HHmm"))
                myrow += Date.Now.ToString("yyyyMMdd")
                myrow += ProgrFile.ToString("0000")
            End If

            myrow += "'"
            Return myrow
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function

End Class

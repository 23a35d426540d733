' Builds fixed-width text records for an EDIFACT-style export. Each function returns one record,
' opened by a three-letter segment tag and filled from a document header DataRow (tm_ columns, or
' td_ columns in CreaDTM, CreaNADordini and CreaCNTordini) plus lookups in the company database
' through OpenRecordset and GetCampoTabella. Text fields are padded with PadRight or blanked with
' Space. Dates become yyyyMMdd, and amounts pass through Format and TogliVirgola to become digit
' strings with three implied decimals. Each record builder sends exceptions to GestErr and returns
' an empty string. CercaPrezzo is a separate price-list lookup.
Imports System.Windows.Forms
Imports System.Data.SqlClient



Partial Public Class CLDVEHHED
    Inherits CLD__BASE

#Region " Metodi per Edifact "

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaNADbolle
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaNADbolle(ByVal rw As DataRow, ByVal ContoCliente As Integer) As String
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Dim dtrDest As New DataTable
        Dim dtrClie As New DataTable
        Try
            strRiga = "NAD"
            ' Only the first destdiv row matching the header's account and destination code is
            ' used; when none matches, the record is filled from anagra instead.
            strSQL = "Select * from destdiv where dd_conto=" & NTSCInt(rw("tm_conto")) & " and dd_coddest=" & NTSCInt(rw("tm_coddest"))
            dtrDest = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            If dtrDest.Rows.Count > 0 Then
                With dtrDest.Rows(0)
                    ' Destination layout: qualifier "FD ", dd_turno in 17 chars, "92 ", then name
                    ' 70, address 70, city 35, province 9, postal code 9. PadRight only pads and
                    ' never cuts, so a longer value widens its field and shifts every later one.
                    strRiga &= "FD "
                    strRiga &= NTSCStr(.Item("dd_turno")).PadRight(17)
                    strRiga &= "92 "
                    strRiga &= NTSCStr(.Item("dd_nomdest")).PadRight(70)
                    strRiga &= NTSCStr(.Item("dd_inddest")).PadRight(70)
                    strRiga &= NTSCStr(.Item("dd_locdest")).PadRight(35)
                    strRiga &= NTSCStr(.Item("dd_prodest")).PadRight(9)
                    strRiga &= NTSCStr(.Item("dd_capdest")).PadRight(9)
                End With
            Else
                ' The fallback reads the customer by the ContoCliente argument, not by tm_conto.
                ' It writes "BY " with an17-char VAT number and "VA " in place of "92 ", with the
                ' same widths as above. If the customer is missing too, no party fields are
                ' written.
                strSQL = "Select * from anagra where an_conto=" & ContoCliente
                dtrClie = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
                If dtrClie.Rows.Count > 0 Then
                    With dtrClie.Rows(0)
                        strRiga &= "BY "
                        strRiga &= NTSCStr(.Item("an_pariva")).PadRight(17)
                        strRiga &= "VA "
                        strRiga &= NTSCStr(.Item("an_descr1")).PadRight(70)
                        strRiga &= NTSCStr(.Item("an_indir")).PadRight(70)
                        strRiga &= NTSCStr(.Item("an_citta")).PadRight(35)
                        strRiga &= NTSCStr(.Item("an_prov")).PadRight(9)
                        strRiga &= NTSCStr(.Item("an_cap")).PadRight(9)
                    End With
                End If
                dtrClie.Dispose()
            End If
            dtrDest.Dispose()

            ' Country code and 86 blanks close the record; with every field within width, the
            ' destination branch gives 3+3+17+3+70+70+35+9+9+3+86 = 308 characters.
            strRiga &= "IT "
            strRiga &= Space(86)

            CreaNADbolle = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaNADbolle = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaNADfatture
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaNADfatture(ByVal rw As DataRow, ByVal ContoCliente As Integer, ByVal rwM As DataRow) As String
        ' Same party lookup as CreaNADbolle, but with no FD/BY qualifier after NAD. The tail after
        ' "IT " holds two reference pairs instead of blanks: the header's own number and date,
        ' then the linked order's number and date, reached through rwM.
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Dim dtrDest As New DataTable
        Dim dtrClie As New DataTable
        Dim strAppo As String = ""
        Dim strData As String = ""
        Try
            strRiga = "NAD"
            strSQL = "Select * from destdiv where dd_conto=" & NTSCInt(rw("tm_conto")) & " and dd_coddest=" & NTSCInt(rw("tm_coddest"))
            dtrDest = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            If dtrDest.Rows.Count > 0 Then
                With dtrDest.Rows(0)
                    ' Unlike CreaNADbolle, the 17-char code follows NAD directly, so the party
                    ' part is three characters shorter.
                    strRiga &= NTSCStr(.Item("dd_turno")).PadRight(17)
                    strRiga &= "92 "
                    strRiga &= NTSCStr(.Item("dd_nomdest")).PadRight(70)
                    strRiga &= NTSCStr(.Item("dd_inddest")).PadRight(70)
                    strRiga &= NTSCStr(.Item("dd_locdest")).PadRight(35)
                    strRiga &= NTSCStr(.Item("dd_prodest")).PadRight(9)
                    strRiga &= NTSCStr(.Item("dd_capdest")).PadRight(9)
                End With
            Else
                strSQL = "Select * from anagra where an_conto=" & ContoCliente
                dtrClie = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
                If dtrClie.Rows.Count > 0 Then
                    With dtrClie.Rows(0)
                        strRiga &= NTSCStr(.Item("an_pariva")).PadRight(17)
                        strRiga &= "VA "
                        strRiga &= NTSCStr(.Item("an_descr1")).PadRight(70)
                        strRiga &= NTSCStr(.Item("an_indir")).PadRight(70)
                        strRiga &= NTSCStr(.Item("an_citta")).PadRight(35)
                        strRiga &= NTSCStr(.Item("an_prov")).PadRight(9)
                        strRiga &= NTSCStr(.Item("an_cap")).PadRight(9)
                    End With
                End If
                dtrClie.Dispose()
            End If
            dtrDest.Dispose()
            strRiga &= "IT "
            ' Only when tm_tipork is "B" are the document number (35 chars) and date written; the
            ' date is year padded to 4 digits, then month and day padded to 2 each. Any other type
            ' gets 43 blanks so later fields keep their position.
            If NTSCStr(rw("tm_tipork")) = "B" Then
                strRiga &= NTSCStr(rw("tm_numdoc")).PadRight(35)
                strRiga &= Format(Year(NTSCDate(rw("tm_datdoc"))), "0000") & Format(Month(NTSCDate(rw("tm_datdoc"))), "00") & Format(DateAndTime.Day(NTSCDate(rw("tm_datdoc"))), "00")
            Else
                strRiga &= Space(35)
                strRiga &= Space(8)
            End If

            If NTSCStr(rw("tm_tipork")) = "B" Then
                ' An order reference is looked up only when the movement row points to an order
                ' (mm_ornum nonzero). The TESTORD key is type, number, series and year from rwM,
                ' and the same key is queried twice: once for the number and once for the date.
                If NTSCInt(rwM("mm_ornum")) <> 0 Then
                    strAppo = NTSCStr(GetCampoTabella("TESTORD", "td_hhnumord", "td_tipork=" & CStrSQL(rwM("mm_ortipo")) & " and td_numord=" & NTSCInt(rwM("mm_ornum")) & " and td_serie=" & CStrSQL(rwM("mm_orserie")) & " and td_anno=" & NTSCInt(rwM("mm_oranno")))).Trim()
                    strRiga &= strAppo.PadRight(35)
                    strData = NTSCDate(GetCampoTabella("TESTORD", "td_hhdatord", "td_tipork=" & CStrSQL(rwM("mm_ortipo")) & " and td_numord=" & NTSCInt(rwM("mm_ornum")) & " and td_serie=" & CStrSQL(rwM("mm_orserie")) & " and td_anno=" & NTSCInt(rwM("mm_oranno")))).ToShortDateString()
                    ' A date equal to what NTSCDate returns for empty input counts as missing and
                    ' becomes 8 blanks.
                    If strData = NTSCDate("").ToShortDateString() Then
                        strRiga &= Space(8)
                    Else
                        ' Takes characters 7–10, 4–5 and 1–2 of the culture's short date string by
                        ' position, which gives yyyyMMdd only when that string is dd/MM/yyyy.
                        strRiga &= Right(strData, 4) & Mid(strData, 4, 2) & Left(strData, 2)

                    End If
                Else
                    strRiga &= Space(35)
                    strRiga &= Space(8)

                End If
            Else
                strRiga &= Space(35)
                strRiga &= Space(8)

            End If
            CreaNADfatture = strRiga
        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaNADfatture = ""
        End Try
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaDTM
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaDTM(ByVal rw As DataRow) As String
        ' DTM record from td_datcons: tag, yyyyMMdd date, a constant "0000", qualifier "02 " and
        ' 15 blanks, 33 characters in all.
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Try
            strRiga = "DTM"
            strRiga &= Format(Year(NTSCDate(rw("td_datcons"))), "0000") & Format(Month(NTSCDate(rw("td_datcons"))), "00") & Format(DateAndTime.Day(NTSCDate(rw("td_datcons"))), "00")
            strRiga &= "0000"
            strRiga &= "02 "
            strRiga &= Space(15)

            CreaDTM = strRiga
        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaDTM = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaNADordini
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaNADordini(ByVal rw As DataRow, ByVal ContoCliente As Integer) As String
        ' Same party layout as CreaNADfatture (no qualifier after NAD) but keyed on td_conto and
        ' td_coddest, and ending like CreaNADbolle with "IT " and 86 blanks.
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Dim dtrDest As New DataTable
        Dim dtrClie As New DataTable
        Try
            strRiga = "NAD"
            strSQL = "Select * from destdiv where dd_conto=" & NTSCInt(rw("td_conto")) & " and dd_coddest=" & NTSCInt(rw("td_coddest"))
            dtrDest = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            If dtrDest.Rows.Count > 0 Then
                With dtrDest.Rows(0)
                    strRiga &= NTSCStr(.Item("dd_turno")).PadRight(17)
                    strRiga &= "92 "
                    strRiga &= NTSCStr(.Item("dd_nomdest")).PadRight(70)
                    strRiga &= NTSCStr(.Item("dd_inddest")).PadRight(70)
                    strRiga &= NTSCStr(.Item("dd_locdest")).PadRight(35)
                    strRiga &= NTSCStr(.Item("dd_prodest")).PadRight(9)
                    strRiga &= NTSCStr(.Item("dd_capdest")).PadRight(9)
                End With
            Else
                strSQL = "Select * from anagra where an_conto=" & ContoCliente
                dtrClie = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
                If dtrClie.Rows.Count > 0 Then
                    With dtrClie.Rows(0)
                        strRiga &= NTSCStr(.Item("an_pariva")).PadRight(17)
                        strRiga &= "VA "
                        strRiga &= NTSCStr(.Item("an_descr1")).PadRight(70)
                        strRiga &= NTSCStr(.Item("an_indir")).PadRight(70)
                        strRiga &= NTSCStr(.Item("an_citta")).PadRight(35)
                        strRiga &= NTSCStr(.Item("an_prov")).PadRight(9)
                        strRiga &= NTSCStr(.Item("an_cap")).PadRight(9)
                    End With
                End If
                dtrClie.Dispose()
            End If
            dtrDest.Dispose()

            strRiga &= "IT "
            strRiga &= Space(86)

            CreaNADordini = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaNADordini = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaRFN
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaRFN(ByVal rw As DataRow) As String
        ' RFN record: tag, qualifier "IV ", then tm_numpar padded to 35 and tm_datpar as yyyyMMdd,
        ' or 43 blanks when tm_numpar is zero. The record is therefore at least 49 characters.
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Try
            strRiga = "RFN"
            strRiga &= "IV "
            If NTSCInt(rw("tm_numpar")) <> 0 Then
                strRiga &= NTSCStr(rw("tm_numpar")).PadRight(35)
                strRiga &= Format(Year(NTSCDate(rw("tm_datpar"))), "0000") & Format(Month(NTSCDate(rw("tm_datpar"))), "00") & Format(DateAndTime.Day(NTSCDate(rw("tm_datpar"))), "00")
            Else
                strRiga &= Space(35)
                strRiga &= Space(8)
            End If
            CreaRFN = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaRFN = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaRFF
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaRFF(ByVal rw As DataRow) As String
        ' Same shape as CreaRFN, and the same tm_numpar test picks between data and 43 blanks, but
        ' the values written are tm_totcoll and the tm_dtiniz date.
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Try
            strRiga = "RFF"
            strRiga &= "IV "
            If NTSCInt(rw("tm_numpar")) <> 0 Then
                strRiga &= NTSCStr(rw("tm_totcoll")).PadRight(35)
                strRiga &= Format(Year(NTSCDate(rw("tm_dtiniz"))), "0000") & Format(Month(NTSCDate(rw("tm_dtiniz"))), "00") & Format(DateAndTime.Day(NTSCDate(rw("tm_dtiniz"))), "00")
            Else
                strRiga &= Space(35)
                strRiga &= Space(8)
            End If
            CreaRFF = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaRFF = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaFTT
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaFTT(ByVal tipo As Integer, ByVal rw As DataRow) As String
        ' Each branch tests tipo on its own, and types 2 and 3 reassign strRiga, so at most one
        ' branch applies; any other tipo returns just "FTT".
        Dim strRiga As String = ""
        Try
            strRiga = "FTT"
            ' Type 1: three blank qualifier characters, then the header notes padded to 350; a
            ' null note gives 350 blanks, and longer notes are not cut.
            If tipo = 1 Then
                strRiga &= Space(3)
                If Not IsDBNull(rw.Item("tm_note")) Then
                    strRiga &= NTSCStr(rw("tm_note")).PadRight(350)
                Else
                    strRiga &= Space(350)
                End If
            End If

            ' Types 2 and 3 write a fixed Italian notice padded to 350; type 3 uses tag "FTX" and
            ' "EUR" in place of "FTT" and a qualifier.
            If tipo = 2 Then
                strRiga = "FTT"
                strRiga &= "AAI"
                strRiga &= "CONTRIBUTO AMBIENTALE CO.NA.I ASSOLTO OVE DOVUTO".PadRight(350)
            End If
            If tipo = 3 Then
                strRiga = "FTX"
                strRiga &= "EUR"
                strRiga &= "Assolve gli obblighi di cui all’articolo 62, comma 1, del decreto legge 24 gennaio 2012, n.1, convertito, con modificazioni, dalla legge 24 marzo 2012, n. 27.".PadRight(350)
            End If


            CreaFTT = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaFTT = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaIVA
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaIVA(ByVal rw As DataRow, ByVal codiva As Integer) As String
        Dim strRiga As String = ""
        Try
            ' The rate from TABCIVA is held as an Integer, so any fractional part is not kept in
            ' the label or the coded field.
            Dim aliq As Integer = NTSCInt(GetCampoTabella("TABCIVA", "tb_aliq", "tb_codciva=" & codiva))
            strRiga = "IVA"
            strRiga &= "VAT"
            strRiga &= ("IVA " & NTSCStr(aliq) & "%").PadRight(35)
            strRiga &= "S  "
            ' Rate code: a zero, the rate padded to two digits, then four zeros. For example, rate
            ' 22 gives "0220000" and rate 4 gives "0040000".
            strRiga &= "0" & aliq.ToString().PadLeft(2, "0"c) & "0000"
            ' Amounts always come from tm_imponib_1 and tm_imposta_1, whatever codiva is. Format
            ' gives 16 chars, e.g. 1234.5 gives "000000001234.500"; TogliVirgola keeps the first
            ' 12 and last 3, giving "000000001234500", and "+" is prefixed. The fixed "+" and the
            ' 16-char cut assume a non-negative amount below 10^12.
            strRiga &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_imponib_1")), "000000000000.000"), 16), 12, 3)
            strRiga &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_imposta_1")), "000000000000.000"), 16), 12, 3)

            CreaIVA = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaIVA = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaTMA
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaTMA(ByVal rw As DataRow) As String
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Try
            strRiga = "TMA"
            ' Six 16-char slots built as in CreaIVA: document total, total minus goods total,
            ' goods total twice, a blank slot, then goods total again, followed by 102 blanks, 201
            ' characters overall. For example, totdoc 122 and totmerce 100 give "+000000000022000"
            ' in slot two.
            strRiga &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_totdoc")), "000000000000.000"), 16), 12, 3)
            strRiga &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_totdoc")) - NTSCDec(rw("tm_totmerce")), "000000000000.000"), 16), 12, 3)
            strRiga &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_totmerce")), "000000000000.000"), 16), 12, 3)
            strRiga &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_totmerce")), "000000000000.000"), 16), 12, 3)
            strRiga &= Space(16)
            strRiga &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_totmerce")), "000000000000.000"), 16), 12, 3)
            strRiga &= Space(102)
            CreaTMA = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaTMA = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaCNTbolle
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaCNTbolle(ByVal rw As DataRow) As String
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Try
            ' CNT record: qualifier "11 ", tm_totcoll as 15 unsigned digits with three implied
            ' decimals, and "PCE". For example, 12 gives "000000000012000", 24 characters in all.
            strRiga = "CNT"
            strRiga &= "11 "
            strRiga &= TogliVirgola(Left(Format(NTSCDec(rw("tm_totcoll")), "000000000000.000"), 16), 12, 3)
            strRiga &= "PCE"

            CreaCNTbolle = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaCNTbolle = ""
        End Try
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CreaCNTordini
    ' Creata il  : 15/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CreaCNTordini(ByVal rw As DataRow) As String
        Dim strRiga As String = ""
        Dim strSQL As String = ""
        Try
            ' Unlike CreaCNTbolle, there is no "11 " qualifier; td_totcoll is followed by "PCE"
            ' and 15 blanks, 36 characters.
            strRiga = "CNT"
            strRiga &= TogliVirgola(Left(Format(NTSCDec(rw("td_totcoll")), "000000000000.000"), 16), 12, 3)
            strRiga &= "PCE"
            strRiga &= Space(15)
            CreaCNTordini = strRiga

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaCNTordini = ""
        End Try
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : TogliVirgola
    ' Creata il  : 14/04/2011
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function TogliVirgola(ByVal strNumero As String, ByVal ParteInt As Integer, ByVal ParteDec As Integer) As String
        ' Drops whatever lies between the first ParteInt and last ParteDec characters, purely by
        ' position, so the decimal separator goes whichever character the culture uses. A string
        ' shorter than ParteInt+ParteDec repeats its overlap, e.g. "12345" with 12 and 3 gives
        ' "12345345".
        TogliVirgola = Left(strNumero, ParteInt) & Right(strNumero, ParteDec)
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' procedura  : CercaPrezzo
    ' Creata il  : 21/12/2012
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overridable Function CercaPrezzo(ByVal strCodart As String, ByVal lConto As Integer, ByVal nListino As Integer, _
                                            ByVal nCodpromo As Integer, ByVal dtDatval As Date, ByRef dPrezzo As Decimal) As Boolean
        ' Price lookup in LISTINI by article, account, list and promotion code, valid on dtDatval
        ' (start on or before it, expiry on or after it). It returns True with dPrezzo set on
        ' success, and dPrezzo is 0 when no row or a null price is found. It returns False on
        ' error, leaving dPrezzo untouched.
        Dim sSql As String = ""
        Dim dtTmp As New DataTable
        Dim cn As Common.DbConnection = Nothing
        Dim dPrezzoTrovato As Decimal = 0

        Try


            ' The connection and transaction opened here must be ended by ChiudiTrans and Close on
            ' success; the Catch rolls back and closes on failure.
            cn = ApriDB(CLE__APP.DBTIPO.DBAZI)
            ApriTrans(cn)

            ' With several matching rows only the first returned is used; the query has no ORDER
            ' BY, so the database decides which one.
            sSql = "SELECT lc_prezzo from LISTINI " & _
                   "where lc_codart=" & CStrSQL(strCodart) & " and lc_conto=" & lConto & " and lc_listino=" & nListino & " and lc_codtpro=" & nCodpromo & _
                    " and lc_datagg<=" & CDataSQL(dtDatval) & " and lc_datscad>=" & CDataSQL(dtDatval)

            dtTmp = OpenRecordset(sSql, CLE__APP.DBTIPO.DBAZI, Nothing)
            If dtTmp.Rows.Count > 0 Then
                If Not IsDBNull(dtTmp.Rows(0)("lc_prezzo")) Then
                    dPrezzoTrovato = NTSCDec(dtTmp.Rows(0)("lc_prezzo"))
                End If
            End If
            dtTmp.Clear()

            ChiudiTrans()
            cn.Close()

            ' dPrezzo is assigned only here, after the connection is closed, so a failure anywhere
            ' earlier leaves the caller's value unchanged.
            dPrezzo = dPrezzoTrovato
            Return True

        Catch ex As Exception

            ' Roll back only if a transaction is open, and close only if ApriDB got as far as
            ' returning a connection.
            If IsInTrans Then AnnullaTrans()
            If Not cn Is Nothing Then cn.Close()
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function

#End Region
End Class

' Builds EDIFACT line-level segments (LIN, PIA, QTY, FTX, IMD, TRI, NAD) as text for one document
' row, each function returning a single segment ended by an apostrophe. The functions read mm_ and
' tm_ columns from the DataRow passed in, and several also query the company database through
' OpenRecordset or GetCampoTabella for barcodes, customer item codes, VAT rates or addresses. They
' share no state and can be called in any order. On any exception each one reports through GestErr
' and returns an empty string instead of a partial segment.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
Imports System.Data.Common


Partial Public Class CLDVEHHED
    Inherits CLD__BASE

    ''' <summary>
    ''' Returns one extended LIN segment holding the article code, an optional barcode, a quantity
    ''' qualifier, the quantity, the unit price, the quantity again and the line value. NomeCliente
    ''' is compared exactly and case-sensitively against fixed customer names to choose decimal
    ''' places and trailing fields.
    ''' </summary>
    Public Overridable Function CreaDET1(ByVal NumeroRiga As Integer, ByVal rw As DataRow, ByVal NomeCliente As String) As String
        Try
            Dim Risp As String
            Dim CodiceArticolo As String
            Dim Barcode As String = ""

            CodiceArticolo = NTSCStr(rw("mm_codart"))

            'CONVERSIONE EAN 8
            Dim sqlCodKit As String = "SELECT * FROM barcode " &
                         "WHERE bc_tipo = 'E' AND bc_code LIKE '8%' AND bc_codart=" & CStrSQL(CodiceArticolo)
            Dim dt1 As DataTable = OpenRecordset(sqlCodKit, CLE__APP.DBTIPO.DBAZI, Nothing)
            ' The barcode is used only when exactly one matching row exists; zero or several
            ' matches leave Barcode empty.
            If dt1.Rows.Count = 1 Then
                If NTSCStr(dt1.Rows(0)("bc_code")).Trim > "" Then
                    Barcode = NTSCStr(dt1.Rows(0)("bc_code")).Trim
                End If
            End If
            dt1.Dispose()

            ' The literal "00" follows the row number, so NumeroRiga 3 with article "ABC" starts
            ' the segment as "LIN+300++ABC:SA+".
            Risp = "LIN+"
            Risp &= NumeroRiga.ToString
            Risp &= "00++"
            Risp &= CodiceArticolo.Trim
            Risp &= ":SA+"
            If Barcode > "" Then
                Risp &= Barcode
                Risp &= ":EN+"
            Else
                ' With no barcode, ":+" keeps the same number of separators as "code:EN+", so the
                ' following fields stay in position.
                Risp &= ":+"
            End If

            ' When mm_stasino is "S" but tm_tipork is neither "B" nor "M", no qualifier is added,
            ' and the quantity follows "+" directly.
            If NTSCStr(rw("mm_stasino")) = "S" Then
                If NTSCStr(rw("tm_tipork")) = "B" Then
                    Risp &= "47:"
                End If
                If NTSCStr(rw("tm_tipork")) = "M" Then
                    Risp &= "61:"
                End If
            ElseIf NTSCStr(rw("mm_stasino")) = "O" Then
                Risp &= "152:"
            Else 'Merce SCMerce
                Risp &= "SCM:"
            End If


            ' Two names get three decimals, all others two. The Replace pair assumes a culture
            ' with dot grouping and comma decimals, so 1234.5 becomes "1.234,500" and then
            ' "1234.500", with no grouping and a dot decimal.
            If NomeCliente = "RIALTO" OrElse NomeCliente = "CONAD" Then
                Risp &= NTSCDec(rw("mm_quant")).ToString("N3").Replace(".", "").Replace(",", ".")
            Else
                Risp &= NTSCDec(rw("mm_quant")).ToString("N2").Replace(".", "").Replace(",", ".")
            End If
            ' The unit code is ":50+" for KG and ":UN+" for every other unit.
            If NTSCStr(rw("mm_ump")) = "KG" Then
                Risp &= ":50+"
            Else
                Risp &= ":UN+"
            End If

            If NomeCliente = "SOGEGROSS" OrElse NomeCliente = "ESSELUNGA" OrElse NomeCliente = "RIALTO" _
                OrElse NomeCliente = "CONAD" Then
                ' Unit price is mm_valore divided by mm_quant. For example, value 25 and quantity
                ' 4 give 6.25, written as "6.250" with three decimals or "6.25" with two.
                Risp &= (NTSCDec(rw("mm_valore")) / NTSCDec(rw("mm_quant"))).ToString("N3").Replace(".", "").Replace(",", ".")
            Else
                Risp &= (NTSCDec(rw("mm_valore")) / NTSCDec(rw("mm_quant"))).ToString("N2").Replace(".", "").Replace(",", ".")
            End If
            ' The unit code is written a second time after the price, using the same KG rule.
            Risp &= ":NT:"
            If NTSCStr(rw("mm_ump")) = "KG" Then
                Risp &= ":50+"
            Else
                Risp &= ":UN+"
            End If
            ' The quantity is repeated here with the same decimal choice as the first quantity
            ' field.
            If NomeCliente = "RIALTO" OrElse NomeCliente = "CONAD" Then
                Risp &= NTSCDec(rw("mm_quant")).ToString("N3").Replace(".", "").Replace(",", ".")
            Else
                Risp &= NTSCDec(rw("mm_quant")).ToString("N2").Replace(".", "").Replace(",", ".")
            End If
            Risp &= "+"
            ' There are three layouts. Two names get the value and the unit price at three
            ' decimals. Two others get only the value at two decimals, with no trailing price.
            ' Everyone else gets the value and the price at two decimals.
            If NomeCliente = "ESSELUNGA" OrElse NomeCliente = "RIALTO" Then
                Risp &= NTSCDec(rw("mm_valore")).ToString("N3").Replace(".", "").Replace(",", ".")
                Risp &= "+"
                Risp &= (NTSCDec(rw("mm_valore")) / NTSCDec(rw("mm_quant"))).ToString("N3").Replace(".", "").Replace(",", ".")
            ElseIf NomeCliente = "SOGEGROSS" OrElse NomeCliente = "CONAD" Then
                Risp &= NTSCDec(rw("mm_valore")).ToString("N2").Replace(".", "").Replace(",", ".")
            Else
                Risp &= NTSCDec(rw("mm_valore")).ToString("N2").Replace(".", "").Replace(",", ".")
                Risp &= "+"
                Risp &= (NTSCDec(rw("mm_valore")) / NTSCDec(rw("mm_quant"))).ToString("N2").Replace(".", "").Replace(",", ".")
            End If

            ' Only these four names get the ":CA" suffix, which is appended to whichever of the
            ' fields above came last.
            If NomeCliente = "BENNET" OrElse NomeCliente = "PAM" OrElse NomeCliente = "RIALTO" OrElse NomeCliente = "ESSELUNGA" Then
                Risp &= ":CA"
            End If
            Risp &= "'"

            CreaDET1 = Risp

        Catch ex As Exception
            ' Any failure, including a missing column or a failed query, ends up here.
            GestErr(ex, Me, "")
            CreaDET1 = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a short LIN segment. Row 1 with a barcode X gives "LIN+1++X:EN'". Without a barcode
    ''' it gives "LIN+1++:'", which keeps the colon so the field layout stays the same.
    ''' </summary>
    Public Overridable Function CreaLIN1(ByVal NumeroRiga As Integer, ByVal rw As DataRow) As String
        Try
            'LIN+1++8023441000417:EN'
            Dim Risp As String
            Dim CodiceArticolo As String
            Dim Barcode As String = ""

            'Merce
            CodiceArticolo = NTSCStr(rw("mm_codart"))

            'CONVERSIONE EAN 8
            Dim sqlCodKit As String = "SELECT * FROM barcode " &
                         "WHERE bc_tipo = 'E' AND bc_code LIKE '8%' AND bc_codart=" & CStrSQL(CodiceArticolo)
            Dim dt1 As DataTable = OpenRecordset(sqlCodKit, CLE__APP.DBTIPO.DBAZI, Nothing)
            ' As in CreaDET1, a barcode is taken only when the query returns exactly one row.
            If dt1.Rows.Count = 1 Then
                If NTSCStr(dt1.Rows(0)("bc_code")).Trim > "" Then
                    Barcode = NTSCStr(dt1.Rows(0)("bc_code")).Trim
                End If
            End If
            dt1.Dispose()

            Risp = "LIN+"
            Risp &= NumeroRiga.ToString
            Risp &= "++"
            If Barcode > "" Then
                Risp &= Barcode
                Risp &= ":EN"
            Else
                Risp &= ":"
            End If
            Risp &= "'"

            CreaLIN1 = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaLIN1 = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a PIA segment. For "SA" it carries the article code itself with suffix "::91". For
    ''' "IN" it carries the customer's own code for the article with suffix "::92". Any other Tipo
    ''' yields "PIA+1+'".
    ''' </summary>
    Public Overridable Function CreaPIA1(ByVal rw As DataRow, ByVal Tipo As String) As String
        Try
            'PIA+1+79035000:IN::92'
            Dim Risp As String
            Dim sql As String
            Dim rsArt As DataTable
            Dim CodiceArticolo As String
            Dim CAF As String = ""

            CodiceArticolo = NTSCStr(rw("mm_codart"))

            'Codice articolo cliente
            Risp = "PIA+1+"
            Select Case Tipo
                Case "SA"
                    Risp &= CodiceArticolo
                    Risp &= String.Format(":{0}::91", Tipo)
                Case "IN"
                    ' The customer item code is looked up by the document's account (tm_conto)
                    ' together with the article code.
                    sql = String.Format("SELECT * FROM codarfo WHERE caf_conto = {0} AND caf_codart = {1}", NTSCInt(rw("tm_conto")), CStrSQL(CodiceArticolo))
                    rsArt = OpenRecordset(sql, CLE__APP.DBTIPO.DBAZI, Nothing)
                    ' AndAlso ensures Rows(0) is read only when exactly one row came back. With no
                    ' match, CAF stays empty and the result is "PIA+1+:IN::92'".
                    If (rsArt.Rows.Count = 1) AndAlso NTSCStr(rsArt.Rows(0)("caf_codarfo")).Trim > "" Then
                        CAF = NTSCStr(rsArt.Rows(0)("caf_codarfo")).Trim
                    End If
                    Risp &= CAF
                    Risp &= String.Format(":{0}::92", Tipo)
                    ' Only the "IN" branch opens a table, so only that branch disposes one.
                    rsArt.Dispose()
            End Select

            Risp &= "'"

            CreaPIA1 = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaPIA1 = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a QTY segment whose layout depends on Tipo. "12" writes the quantity at three
    ''' decimals plus a mapped unit code. "47" writes the quantity with a variable number of
    ''' decimals plus ":UN". "59" always writes "1:PCE" whatever the row holds. Any other Tipo
    ''' yields "QTY+x:'".
    ''' </summary>
    Public Overridable Function CreaQTY1(ByVal rw As DataRow, ByVal Tipo As String) As String
        Try
            'QTY+12:0,001:KGM'
            'QTY+47:2.5:UN'
            'QTY+59:1:PCE'
            Dim Risp As String

            Risp = String.Format("QTY+{0}:", Tipo)

            Select Case Tipo
                Case "12"
                    Risp &= NTSCDec(rw("mm_quant")).ToString("N3").Replace(".", "").Replace(",", ".")
                    Risp &= ":"
                    ' NR and PZ both map to PCE. A unit outside these five leaves the unit empty,
                    ' giving for example "QTY+12:3.000:'".
                    Select Case NTSCStr(rw("mm_ump"))
                        Case "EUR"
                            Risp &= "11"
                        Case "KG"
                            Risp &= "KGM"
                        Case "LT"
                            Risp &= "LTR"
                        Case "NR"
                            Risp &= "PCE"
                        Case "PZ"
                            Risp &= "PCE"
                    End Select
                Case "47"
                    ' Fewer decimals are used as the quantity grows: 5 gives "5.00000", 50 gives
                    ' "50.0000", 250 gives "250.000" and 2500 gives "2500.00". The bounds are
                    ' exclusive, so exactly 1000 gets three decimals and exactly 100 gets four.
                    If NTSCDec(rw("mm_quant")) > 1000 Then
                        Risp &= NTSCDec(rw("mm_quant")).ToString("N2").Replace(".", "").Replace(",", ".")
                    ElseIf NTSCDec(rw("mm_quant")) > 100 Then
                        Risp &= NTSCDec(rw("mm_quant")).ToString("N3").Replace(".", "").Replace(",", ".")
                    ElseIf NTSCDec(rw("mm_quant")) > 10 Then
                        Risp &= NTSCDec(rw("mm_quant")).ToString("N4").Replace(".", "").Replace(",", ".")
                    Else
                        Risp &= NTSCDec(rw("mm_quant")).ToString("N5").Replace(".", "").Replace(",", ".")
                    End If
                    Risp &= ":UN"
                Case "59"
                    Risp &= "1:PCE"
            End Select

            '12: numero  di  intere  unità  per  i  beni  trattati  a  valore 
            '4: numero di pacchi
            Risp &= "'"

            CreaQTY1 = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaQTY1 = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns an FTX line note chosen from mm_stasino. Codes other than "S", "O" and "M" leave
    ''' just "FTX+LIN+'". Unlike CreaDET1, "M" has its own text here, while CreaDET1 groups every
    ''' code except "S" and "O" under "SCM:".
    ''' </summary>
    Public Overridable Function CreaFTX1(ByVal rw As DataRow) As String
        Try
            'FTX+LIN+L01+L01+VENDITA+IT'
            Dim tipo As String
            Dim Risp As String

            Risp = "FTX+LIN+"
            tipo = NTSCStr(rw("mm_stasino"))
            Select Case tipo
                Case "S"
                    ' A negative quantity is written as a return (L02), and zero or a positive
                    ' quantity as a sale (L01).
                    If (NTSCDec(rw("mm_quant")) < 0) Then
                        Risp &= "L02+L02+RESO+IT"
                    Else
                        Risp &= "L01+L01+VENDITA+IT"
                    End If
                Case "O"
                    Risp &= "L03+L03+OMAGGIO+IT"
                Case "M"
                    Risp &= "L09+L09+SCONTO MERCE+IT"
            End Select

            Risp &= "'"

            CreaFTX1 = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaFTX1 = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns an IMD segment with the free-text description. Apostrophes become spaces so that the
    ''' segment terminator cannot appear inside the text and end the segment early.
    ''' </summary>
    Public Overridable Function CreaIMD(ByVal rw As DataRow) As String
        Try
            Dim Risp As String
            Dim CodiceArticolo As String

            CodiceArticolo = NTSCStr(rw("mm_codart"))

            Risp = "IMD+F++CU:EN+"
            Risp &= NTSCStr(rw("mm_descr")).Replace("'", " ")
            Risp &= "'"

            CreaIMD = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaIMD = ""
        End Try
    End Function

    ''' <summary>
    ''' This is the same as CreaIMD except for the ":9:" qualifier before the description. The
    ''' apostrophe replacement serves the same purpose.
    ''' </summary>
    Public Overridable Function CreaIMD1(ByVal rw As DataRow) As String
        Try
            Dim Risp As String
            Dim CodiceArticolo As String

            CodiceArticolo = NTSCStr(rw("mm_codart"))


            'IMD+F++CU:EN:9:Bavaglini MAXI tt MIX 33x33 cm (12x36pz.) 8x1bobina-CT80/100/150'
            Risp = "IMD+F++CU:EN:9:"
            Risp &= NTSCStr(rw("mm_descr")).Replace("'", " ")
            Risp &= "'"

            CreaIMD1 = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaIMD1 = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a TRI segment with the VAT rate read from TABCIVA through the row's mm_codiva. N0
    ''' writes it without decimals, so a rate of 22 gives "TRI+VAT:IVA+S+22'".
    ''' </summary>
    Public Overridable Function CreaTRI(ByVal rw As DataRow) As String
        Try
            'TRI+VAT:IVA+S+22'
            Dim Risp As String
            Dim Aliquota As Decimal

            Aliquota = NTSCDec(GetCampoTabella("TABCIVA", "tb_aliq", "tb_codciva=" & NTSCInt(rw("mm_codiva"))))

            Risp = "TRI+VAT:IVA+S+"
            Risp &= Aliquota.ToString("N0")
            Risp &= "'"

            CreaTRI = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaTRI = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a NAD+DP segment. The address comes from the destination table destdiv, keyed by the
    ''' row's tm_conto and tm_coddest. If no destination row exists, it falls back to the customer
    ''' record in anagra keyed by ContoCliente, identified by VAT number with ":VA" instead of
    ''' "::92". If neither is found, the result is "NAD+DP+'".
    ''' </summary>
    Public Overridable Function CreaNAD1(ByVal rw As DataRow, ByVal ContoCliente As Integer, ByVal rwM As DataRow) As String
        'D: Ditta
        'DP: Indirizzo Consegna
        'BY: Destinazione
        'SU: Mittente
        'INV: Intestazione fattura
        Dim Risp As String = "", sql As String = ""
        'La rsD serve se porto in anagrafica della ditta nella sezione env gli stessi parametri per l'ean
        Dim rsD As New DataTable, rsC As New DataTable
        Dim cCodeOri As String = "", cPartitaIvaDest As String = ""

        'Un cliente aggiunto a gDitteSTD dovrà avere i seguenti paramentri impostati in sezione env di ANAGD:
        '{ean-codeori-dd} = S
        '{ean-inddest-dd} = S
        '{ean-locdest-dd} = S
        '{ean-nomdest-dd} = S
        '{ean-prov_dest-dd} = S
        '{ean-cap_dest-dd} = S

        Try
            Risp = "NAD+DP+"

            sql = "SELECT * FROM destdiv WHERE dd_conto=" & NTSCInt(rw("tm_conto")) & " AND dd_coddest=" & NTSCInt(rw("tm_coddest"))
            rsD = OpenRecordset(sql, CLE__APP.DBTIPO.DBAZI, Nothing)
            ' Only the first matching destination row is used.
            If rsD.Rows.Count > 0 Then
                With rsD.Rows(0)
                    Risp &= NTSCStr(.Item("dd_codeori")).Trim
                    Risp &= "::92"
                    '{ean-codeori-dd}={CAST(ist.dd_codeori AS FOX(12))}+"::92"
                    Risp &= "++"
                    '{ean-nomdest-dd}={LEFT(ist.dd_nomdest,35)}
                    Risp &= NTSCStr(.Item("dd_nomdest")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                    Risp &= "+"
                    '{ean-inddest-dd}={LEFT(ist.dd_inddest,30)}
                    Risp &= NTSCStr(.Item("dd_inddest")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                    Risp &= "+"
                    '{ean-locdest-dd}={LEFT(ist.dd_locdest,30)}
                    Risp &= NTSCStr(.Item("dd_locdest")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                    Risp &= "+"
                    '{ean-prov_dest-dd}={CAST(LEFT(ist.dd_prodest,3) AS FOX(25))}
                    Risp &= NTSCStr(.Item("dd_prodest")).Trim
                    Risp &= "+"
                    '{ean-cap_dest-dd}={CAST(ist.dd_capdest AS FOX(10))}
                    Risp &= NTSCStr(.Item("dd_capdest")).Trim
                    Risp &= "+IT"
                End With
            Else
                sql = "SELECT * FROM anagra WHERE an_conto=" & ContoCliente
                rsC = OpenRecordset(sql, CLE__APP.DBTIPO.DBAZI, Nothing)
                If rsC.Rows.Count > 0 Then
                    With rsC.Rows(0)
                        ' The fallback identifies the party by its VAT number (an_pariva) with
                        ' ":VA", in place of the destination code.
                        Risp &= NTSCStr(.Item("an_pariva")).Trim
                        Risp &= ":VA+"
                        '{ean-nomdest-dd}={LEFT(ist.dd_nomdest,35)}
                        Risp &= NTSCStr(.Item("an_descr1")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                        Risp &= "+"
                        '{ean-inddest-dd}={LEFT(ist.dd_inddest,30)}
                        Risp &= NTSCStr(.Item("an_indir")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                        Risp &= "+"
                        '{ean-locdest-dd}={LEFT(ist.dd_locdest,30)}
                        Risp &= NTSCStr(.Item("an_citta")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                        Risp &= "+"
                        '{ean-prov_dest-dd}={CAST(LEFT(ist.dd_prodest,3) AS FOX(25))}
                        Risp &= NTSCStr(.Item("an_prov")).Trim
                        Risp &= "+"
                        '{ean-cap_dest-dd}={CAST(ist.dd_capdest AS FOX(10))}
                        Risp &= NTSCStr(.Item("an_cap")).Trim
                        Risp &= "+IT"
                    End With
                End If
            End If

            rsD.Dispose()

            ' The terminator is appended even when neither table matched, so that case still
            ' yields a segment with no party data.
            Risp &= "'"

            CreaNAD1 = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaNAD1 = ""
        End Try
    End Function

End Class

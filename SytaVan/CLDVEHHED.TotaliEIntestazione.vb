' Builds single text records for a document-exchange file from a document header row and from
' company data read through OpenRecordset and GetCampoTabella. The records come in two shapes. The
' first is plus-separated segments that end in an apostrophe: NAD, TMA, TXS and UNT. The second is
' fixed-width records padded with spaces: BGM, NAS and NAI. Each method returns one record as a
' string and keeps no state between calls, so the methods can be called in any order. On an
' exception each one passes the error to GestErr and returns an empty string instead of throwing.
Imports BNOrgSor
Partial Public Class CLDVEHHED
    Inherits CLD__BASE
#Region "Funzioni per la creazione del file XML"


    ''' <summary>
    ''' Builds a NAD segment for party role Tipo. BY reads the customer in anagra by ContoCliente.
    ''' SU reads company row 1 of tabanaz. DP reads the destination for the row's tm_conto and
    ''' tm_coddest in destdiv, and falls back to the BY layout from anagra when none exists. When no
    ''' row is found, or Tipo is any other value, only "NAD+Tipo+'" is returned.
    ''' </summary>
    Public Overridable Function CreaNAD2(rw As DataRow, ContoCliente As Integer, Tipo As String) As String
        Dim strout As String = ""
        Dim sqlstr As String = ""
        Dim Rs As New DataTable
        Dim Ragsoc As String = ""
        Dim Indirizzo1 As String = ""
        Try
            strout = String.Format("NAD+{0}+", Tipo)
            Select Case Tipo
                Case "BY"
                    sqlstr = "SELECT * FROM anagra WHERE an_conto=" & ContoCliente
                    Rs = OpenRecordset(sqlstr, CLE__APP.DBTIPO.DBAZI, Nothing)
                    If Rs.Rows.Count > 0 Then
                        With Rs.Rows(0)
                            ' BY output has the form
                            ' NAD+BY++name+address+city+province+postcode+IT', with one empty
                            ' field before the name.
                            strout &= "+"
                            ' Apostrophes become spaces because an apostrophe ends the segment.
                            ' PadRight before Substring keeps Substring from throwing on short
                            ' values. Trim then removes the padding again, so a 10-character name
                            ' stays 10 characters, and a 50-character name is cut to 35.
                            strout &= NTSCStr(.Item("an_descr1")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("an_indir")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("an_citta")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("an_prov")).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("an_cap")).Trim
                            strout &= "+IT"
                        End With
                    End If
                    Rs.Dispose()
                Case "SU"
                    sqlstr = "Select * from tabanaz where tb_codanaz=1"
                    Rs = OpenRecordset(sqlstr, CLE__APP.DBTIPO.DBAZI, Nothing)
                    If Rs.Rows.Count > 0 Then
                        With Rs.Rows(0)
                            ' SU writes two plus signs here where BY writes one, so the name sits
                            ' one field further right than in the BY segment.
                            strout &= "++"
                            strout &= NTSCStr(.Item("tb_azrags1")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("tb_azindir")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("tb_azcitta")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("tb_azprov")).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("tb_azcap")).Trim
                            strout &= "+"
                            strout &= "IT"
                        End With
                    End If
                    Rs.Dispose()
                Case "DP"
                    sqlstr = "SELECT * FROM destdiv WHERE dd_conto=" & NTSCInt(rw("tm_conto")) & " AND dd_coddest=" & NTSCInt(rw("tm_coddest"))
                    Rs = OpenRecordset(sqlstr, CLE__APP.DBTIPO.DBAZI, Nothing)
                    If Rs.Rows.Count > 0 Then
                        With Rs.Rows(0)
                            ' DP begins with the destination code, for example code 123 gives
                            ' NAD+DP+123:92:9++name:+address+..., and the name field is closed
                            ' with a colon.
                            strout &= NTSCStr(.Item("dd_codeori")).Trim()
                            strout &= ":92:9++"
                            strout &= NTSCStr(.Item("dd_nomdest")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                            strout &= ":+"
                            strout &= NTSCStr(.Item("dd_inddest")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("dd_locdest")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("dd_prodest")).Trim
                            strout &= "+"
                            strout &= NTSCStr(.Item("dd_capdest")).Trim
                            strout &= "+IT"
                        End With
                    Else
                        ' No destination row was found, so the customer's own address from anagra
                        ' is used in the same layout as BY.
                        sqlstr = "SELECT * FROM anagra WHERE an_conto=" & ContoCliente
                        Rs = OpenRecordset(sqlstr, CLE__APP.DBTIPO.DBAZI, Nothing)
                        If Rs.Rows.Count > 0 Then
                            With Rs.Rows(0)
                                strout &= "+"
                                strout &= NTSCStr(.Item("an_descr1")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                                strout &= "+"
                                strout &= NTSCStr(.Item("an_indir")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                                strout &= "+"
                                strout &= NTSCStr(.Item("an_citta")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                                strout &= "+"
                                strout &= NTSCStr(.Item("an_prov")).Trim
                                strout &= "+"
                                strout &= NTSCStr(.Item("an_cap")).Trim
                                strout &= "+IT"
                            End With
                        End If
                    End If
                    ' Only the last table assigned to Rs is disposed here, which in the fallback
                    ' path is the anagra result.
                    Rs.Dispose()
            End Select
            strout &= "'"
            Return strout
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the TMA totals segment with, in order: document total minus tm_totomag, goods total
    ''' minus tm_totomag, tm_totomag, goods total, an empty field, and document total minus goods
    ''' total. For example, totdoc 122, totmerce 100 and totomag 0 give
    ''' TMA+122.00+100.00+0.00+100.00++22.00'.
    ''' </summary>
    Public Overridable Function CreaTMA1(rw As DataRow) As String
        Try
            Dim strOut As String = ""
            strOut = "TMA+"
            ' The number is formatted with N2, then the group dots are removed and the decimal
            ' comma becomes a dot. Under a culture that groups with "." and uses "," for decimals,
            ' 1234.5 becomes 1.234,50, then 1234,50, then 1234.50.
            strOut &= (NTSCDec(rw("tm_totdoc")) - NTSCDec(rw("tm_totomag"))).ToString("N2").Replace(".", "").Replace(",", ".")
            strOut &= "+"
            strOut &= (NTSCDec(rw("tm_totmerce")) - NTSCDec(rw("tm_totomag"))).ToString("N2").Replace(".", "").Replace(",", ".")
            strOut &= "+"
            strOut &= NTSCDec(rw("tm_totomag")).ToString("N2").Replace(".", "").Replace(",", ".")
            strOut &= "+"
            strOut &= NTSCDec(rw("tm_totmerce")).ToString("N2").Replace(".", "").Replace(",", ".")
            strOut &= "++"
            strOut &= (NTSCDec(rw("tm_totdoc")) - NTSCDec(rw("tm_totmerce"))).ToString("N2").Replace(".", "").Replace(",", ".")
            strOut &= "'"
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds a TXS VAT segment for slot riga, 1 to 4, of the document's VAT breakdown. The rate is
    ''' looked up in TABCIVA by the slot's VAT code and written with no decimals, followed by the
    ''' taxable amount and the tax. For example, rate 22, taxable amount 100 and tax 22 give
    ''' TXS+VAT:IVA+S+22+100.00+22.00'. Any other riga yields just TXS+VAT:IVA+S+'.
    ''' </summary>
    Public Overridable Function CreaTXS(rw As DataRow, riga As Integer) As String
        Try
            Dim strout As String
            strout = "TXS+VAT:IVA+S+"
            Dim ValOut As Decimal
            Select Case riga
                Case 1
                    ValOut = NTSCDec(GetCampoTabella("TABCIVA", "tb_aliq", "tb_codciva=" & NTSCInt(rw("tm_codiva_1"))))
                    strout &= ValOut.ToString("N0")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imponib_1")).ToString("N2").Replace(".", "").Replace(",", ".")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imposta_1")).ToString("N2").Replace(".", "").Replace(",", ".")
                Case 2
                    ValOut = NTSCDec(GetCampoTabella("TABCIVA", "tb_aliq", "tb_codciva=" & NTSCInt(rw("tm_codiva_2"))))
                    strout &= ValOut.ToString("N0")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imponib_2")).ToString("N2").Replace(".", "").Replace(",", ".")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imposta_2")).ToString("N2").Replace(".", "").Replace(",", ".")
                Case 3
                    ValOut = NTSCDec(GetCampoTabella("TABCIVA", "tb_aliq", "tb_codciva=" & NTSCInt(rw("tm_codiva_3"))))
                    strout &= ValOut.ToString("N0")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imponib_3")).ToString("N2").Replace(".", "").Replace(",", ".")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imposta_3")).ToString("N2").Replace(".", "").Replace(",", ".")
                Case 4
                    ValOut = NTSCDec(GetCampoTabella("TABCIVA", "tb_aliq", "tb_codciva=" & NTSCInt(rw("tm_codiva_4"))))
                    strout &= ValOut.ToString("N0")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imponib_4")).ToString("N2").Replace(".", "").Replace(",", ".")
                    strout &= "+"
                    strout &= NTSCDec(rw("tm_imposta_4")).ToString("N2").Replace(".", "").Replace(",", ".")
            End Select
            strout &= "'"
            Return strout
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the UNT trailer. ContaRighe is the segment count supplied by the caller and is
    ''' written as is. The reference after it depends on nomeCliente and the document type.
    ''' </summary>
    Public Overridable Function CreaUNT(rw As DataRow, ContaRighe As Integer, nomeCliente As String) As String
        Try
            Dim strOut As String
            strOut = String.Format("UNT+{0}+", ContaRighe)

            ' For these two customer names the reference is the constant 1, and type, year and
            ' number are not written.
            If nomeCliente = "ESSELUNGA" OrElse nomeCliente = "RIALTO" Then
                strOut &= "1"
            Else
                ' Type "D" is prefixed FTE and type "£" NCC. Other types get no prefix but still
                ' get year and number.
                If NTSCStr(rw("tm_tipork")) = "D" Then 'fatture
                    strOut &= "FTE"
                End If
                If NTSCStr(rw("tm_tipork")) = "£" Then
                    strOut &= "NCC"
                End If
                strOut &= NTSCDate(rw("tm_datdoc")).ToString("yyyy")
                ' The number is zero-padded to seven digits, so document 42 gives 0000042 after
                ' the four-digit year.
                strOut &= NTSCInt(rw("tm_numdoc")).ToString("0000000")
            End If

            strOut &= "'"
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the UNT trailer for delivery documents as series, four-digit year of tm_datfat, and a
    ''' seven-digit zero-padded tm_numdoc. For example, series A and number 42 give
    ''' UNT+ContaRighe+A, then the year, then 0000042'.
    ''' </summary>
    Public Overridable Function CreaUNTBolle(rw As DataRow, ContaRighe As Integer) As String
        Try
            Dim strOut As String
            strOut = String.Format("UNT+{0}+", ContaRighe)
            strOut &= NTSCStr(rw("tm_serie"))
            strOut &= NTSCDate(rw("tm_datfat")).ToString("yyyy")
            strOut &= NTSCInt(rw("tm_numdoc")).ToString("0000000")
            strOut &= "'"
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds a fixed-width BGM header. It is made of the tag (3), the sender VAT number (35), "ZZ"
    ''' (4) and 14 blanks, then the customer VAT number with the same 35+4+14 layout. The
    ''' type-dependent block and 10 trailing blanks follow. PadRight does not truncate, so a VAT
    ''' number longer than 35 characters shifts every later column.
    ''' </summary>
    Public Overridable Function CreaBGMfatture(rw As DataRow, PARTITAIVA As String, PARTITAIVACLIENTE As String) As String
        Dim strOut As String = ""
        Try
            strOut = "BGM"
            strOut &= PARTITAIVA.PadRight(35)
            strOut &= "ZZ".PadRight(4)
            strOut &= Space(14)
            strOut &= PARTITAIVACLIENTE.PadRight(35)
            strOut &= "ZZ".PadRight(4)
            strOut &= Space(14)
            ' Types "B", "D" and "£" emit INVOIC, the number and the date. For any other type those
            ' 49 characters are left out, so the record is 119 characters long instead of 168.
            If NTSCStr(rw("tm_tipork")) = "B" OrElse NTSCStr(rw("tm_tipork")) = "D" OrElse NTSCStr(rw("tm_tipork")) = "£" Then 'fatture
                strOut &= "INVOIC"
                ' When tm_alffat is not blank, the number is written as number/series, for example
                ' 1234/A. N0 with the dot removed drops thousands grouping under a dot-grouping
                ' culture.
                If NTSCStr(rw("tm_alffat")).Trim <> "" Then
                    strOut &= (NTSCInt(rw("tm_numdoc")).ToString("N0").Replace(".", "") & "/" & NTSCStr(rw("tm_serie")).Trim).PadRight(35)
                Else
                    strOut &= NTSCInt(rw("tm_numdoc")).ToString("N0").Replace(".", "").PadRight(35)
                End If
                ' The date is written as eight digits, yyyyMMdd, with zero-padded month and day.
                strOut &= Format(Year(NTSCDate(rw("tm_datdoc"))), "0000") & Format(Month(NTSCDate(rw("tm_datdoc"))), "00") & Format(DateAndTime.Day(NTSCDate(rw("tm_datdoc"))), "00")
            End If
            strOut &= Space(4)
            strOut &= Space(6)
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the BGM header for delivery documents with the same 109-character party block, then
    ''' DESADV, the raw tm_numdoc padded to 35, the yyyyMMdd date and 4 blanks. That makes 162
    ''' characters when no field overflows.
    ''' </summary>
    Public Overridable Function CreaBGMbolle(rw As DataRow, PARTITAIVA As String, PARTITAIVACLIENTE As String) As String
        Dim strOut As String = ""
        Try
            strOut = "BGM"
            strOut &= PARTITAIVA.PadRight(35)
            strOut &= "ZZ".PadRight(4)
            strOut &= Space(14)
            strOut &= PARTITAIVACLIENTE.PadRight(35)
            strOut &= "ZZ".PadRight(4)
            strOut &= Space(14)
            strOut &= "DESADV"
            strOut &= NTSCStr(rw("tm_numdoc")).PadRight(35)
            strOut &= Format(Year(NTSCDate(rw("tm_datdoc"))), "0000") & Format(Month(NTSCDate(rw("tm_datdoc"))), "00") & Format(DateAndTime.Day(NTSCDate(rw("tm_datdoc"))), "00")
            strOut &= Space(4)
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the BGM header for order responses from an order row, reading the td_ columns rather
    ''' than tm_. It writes ORDRSP, the order number padded to 35, the yyyyMMdd order date and 13
    ''' blanks, which makes 171 characters when no field overflows.
    ''' </summary>
    Public Overridable Function CreaBGMordini(rw As DataRow, PARTITAIVA As String, PARTITAIVACLIENTE As String) As String
        Dim strOut As String = ""
        Try
            strOut = "BGM"
            strOut &= PARTITAIVA.PadRight(35)
            strOut &= "ZZ".PadRight(4)
            strOut &= Space(14)
            strOut &= PARTITAIVACLIENTE.PadRight(35)
            strOut &= "ZZ".PadRight(4)
            strOut &= Space(14)
            strOut &= "ORDRSP"
            strOut &= NTSCStr(rw("td_numord")).PadRight(35)
            strOut &= Format(Year(NTSCDate(rw("td_datord"))), "0000") & Format(Month(NTSCDate(rw("td_datord"))), "00") & Format(DateAndTime.Day(NTSCDate(rw("td_datord"))), "00")
            strOut &= Space(4)
            strOut &= Space(9)
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the fixed-width NAS record for the issuing company from tabanaz row 1. The fields
    ''' are: VAT number (17), "VA ", name (70), address (70), city (35), province (9), postcode (9),
    ''' "IT ", the VAT number again (35), two blank fields, rea (35), a blank field, the fiscal code
    ''' (35) and 180 blanks. That totals 609 characters.
    ''' </summary>
    Public Overridable Function CreaNASfatture(rea As String) As String
        Dim strOut As String = ""
        Dim sqlstr As String = ""
        Dim Rs As New DataTable
        Try
            strOut = "NAS"
            sqlstr = "Select * from tabanaz where tb_codanaz=1"
            Rs = OpenRecordset(sqlstr, CLE__APP.DBTIPO.DBAZI, Nothing)
            ' With no company row only "NAS" is returned, not an empty string. Callers cannot tell
            ' this from an error by checking for empty output alone.
            If Rs.Rows.Count > 0 Then
                With Rs.Rows(0)
                    strOut &= NTSCStr(.Item("tb_azpiva")).PadRight(17)
                    strOut &= "VA "
                    strOut &= NTSCStr(.Item("tb_azrags1")).PadRight(70)
                    strOut &= NTSCStr(.Item("tb_azindir")).PadRight(70)
                    strOut &= NTSCStr(.Item("tb_azcitta")).PadRight(35)
                    strOut &= NTSCStr(.Item("tb_azprov")).PadRight(9)
                    strOut &= NTSCStr(.Item("tb_azcap")).PadRight(9)
                    strOut &= "IT "
                    strOut &= NTSCStr(.Item("tb_azpiva")).PadRight(35)
                    strOut &= Space(35)
                    strOut &= Space(35)
                    strOut &= rea.PadRight(35)
                    strOut &= Space(35)
                    strOut &= NTSCStr(.Item("tb_azcodf")).PadRight(35)
                    strOut &= Space(180)
                End With
            End If
            Rs.Dispose()
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the NAS record for order responses with the same first 219 characters as the invoice
    ''' version. These are followed by 345 blanks, for 564 characters in all. It returns just "NAS"
    ''' when tabanaz has no row 1.
    ''' </summary>
    Public Overridable Function CreaNASordini() As String
        Dim strOut As String = ""
        Dim sqlstr As String = ""
        Dim Rs As New DataTable
        Try
            strOut = "NAS"
            sqlstr = "Select * from tabanaz where tb_codanaz=1"
            Rs = OpenRecordset(sqlstr, CLE__APP.DBTIPO.DBAZI, Nothing)
            If Rs.Rows.Count > 0 Then
                With Rs.Rows(0)
                    strOut &= NTSCStr(.Item("tb_azpiva")).PadRight(17)
                    strOut &= "VA "
                    strOut &= NTSCStr(.Item("tb_azrags1")).PadRight(70)
                    strOut &= NTSCStr(.Item("tb_azindir")).PadRight(70)
                    strOut &= NTSCStr(.Item("tb_azcitta")).PadRight(35)
                    strOut &= NTSCStr(.Item("tb_azprov")).PadRight(9)
                    strOut &= NTSCStr(.Item("tb_azcap")).PadRight(9)
                    strOut &= "IT "
                    strOut &= Space(345)
                End With
            End If
            Rs.Dispose()
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the fixed-width NAI record for the customer from anagra. It uses the same
    ''' 219-character party layout as NAS, then the VAT number again (35) and 51 blanks, for 305
    ''' characters. It returns just "NAI" when the customer is not found.
    ''' </summary>
    Public Overridable Function CreaNAI(ContoCliente As Integer) As String
        Dim strOut As String = ""
        Dim sqlstr As String = ""
        Dim Rs As New DataTable
        Try
            strOut = "NAI"
            sqlstr = "Select * from anagra where an_conto=" & ContoCliente
            Rs = OpenRecordset(sqlstr, CLE__APP.DBTIPO.DBAZI, Nothing)
            If Rs.Rows.Count > 0 Then
                With Rs.Rows(0)
                    strOut &= NTSCStr(.Item("an_pariva")).PadRight(17)
                    strOut &= "VA "
                    strOut &= NTSCStr(.Item("an_descr1")).PadRight(70)
                    strOut &= NTSCStr(.Item("an_indir")).PadRight(70)
                    strOut &= NTSCStr(.Item("an_citta")).PadRight(35)
                    strOut &= NTSCStr(.Item("an_prov")).PadRight(9)
                    strOut &= NTSCStr(.Item("an_cap")).PadRight(9)
                    strOut &= "IT "
                    strOut &= NTSCStr(.Item("an_pariva")).PadRight(35)
                    strOut &= Space(51)
                End With
            End If
            Rs.Dispose()
            Return strOut
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return ""
        End Try
    End Function
#End Region

End Class

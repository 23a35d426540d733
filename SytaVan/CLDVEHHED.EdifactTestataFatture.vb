' Builds single UN/EDIFACT segment strings for the header of an outgoing invoice, credit note or
' despatch message. Each function returns one complete segment that ends in the apostrophe
' terminator, so the caller can join the segments in message order. Document values come from a
' testmagc-style DataRow with tm_ fields. Company, customer, destination and payment data are read
' through OpenRecordset from tabanaz, anagra, destdiv and tabpaga. The functions keep no shared
' state, and each one logs an exception through GestErr and then returns an empty string, so a
' failed segment shows up as a blank string rather than an error.
Imports System.Data.Common
Imports CLE__DIC
Imports CLE__STD
Imports CLE__MEZZI
Imports CLE__TIPI
Imports CLE__ARR
Imports CLE__CLASS
Imports CLE__SQL
Imports CLE__FILE
Imports CLE__APP
Imports CLN__STD
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Imports SytaVan.CLE__MEZZI
Imports SytaVan.CLE__TIPI
Imports SytaVan.CLE__ARR
Imports SytaVan.CLE__CLASS
Imports SytaVan.CLN__CLASS
Imports SytaVan.CLE__DIC
Imports SytaVan.CLE__SQL


Partial Public Class CLDVEHHED
    Inherits CLD__BASE
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea UNH Fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaUNHfatture(ByVal rw As DataRow, ByVal PARTITAIVA As String, ByVal PARTITAIVACLIENTE As String) As String
        Dim Riga As String = ""
        Try

            ' The message reference is built only for document types D, £ and B; any other
            ' tm_tipork leaves the bare "UNH+" followed by no terminator.
            Riga = "UNH+"

            ' For type D, document number 42 gives "FTE", then the four-digit year, then
            ' "0000042", because the "0000000" format zero-pads the number to seven digits.
            If NTSCStr(rw("tm_tipork")) = "D" Then
                Riga += "FTE"
                Riga += NTSCDate(rw("tm_datdoc")).ToString("yyyy")
                Riga += NTSCInt(rw("tm_numdoc")).ToString("0000000")
                Riga += "+INVOIC:2:901:UN:INDICO"
                Riga += "'"
            End If

            ' Type £ uses the same layout as D, with the "NCC" prefix in place of "FTE", and it
            ' also declares an INVOIC message.
            If NTSCStr(rw("tm_tipork")) = "£" Then
                Riga += "NCC"
                Riga += NTSCDate(rw("tm_datdoc")).ToString("yyyy")
                Riga += NTSCInt(rw("tm_numdoc")).ToString("0000000")
                Riga += "+INVOIC:2:901:UN:INDICO"
                Riga += "'"
            End If

            ' Type B puts the document series in place of a fixed prefix and declares a DESADV
            ' message instead of INVOIC, so this header also serves despatch documents.
            If NTSCStr(rw("tm_tipork")) = "B" Then
                Riga += NTSCStr(rw("tm_serie"))
                Riga += NTSCDate(rw("tm_datdoc")).ToString("yyyy")
                Riga += NTSCInt(rw("tm_numdoc")).ToString("0000000")
                Riga += "+DESADV:D:96A:UN:EAN005"
                Riga += "'"
            End If


            CreaUNHfatture = Riga
        Catch ex As Exception
            ' GestErr records the failure, and the empty return lets the caller tell that no
            ' segment was produced.
            GestErr(ex, Me, "")
            CreaUNHfatture = ""
        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea BGM Fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaBGM1fatture(ByVal rw As DataRow, ByVal PARTITAIVA As String, ByVal PARTITAIVACLIENTE As String) As String
        Dim Riga As String = ""
        Try

            ' The document name code is 380 for type D, 351 for type B and 381 for type £; any
            ' other type leaves the code element empty.
            Riga = "BGM+"

            If NTSCStr(rw("tm_tipork")) = "D" Then
                Riga += "380:FATTURA+"
            ElseIf NTSCStr(rw("tm_tipork")) = "B" Then
                Riga += "351::+"
            ElseIf NTSCStr(rw("tm_tipork")) = "£" Then
                Riga += "381:NOTA CREDITO+"
            End If

            ' The series is appended only when it is not blank, so number 15 in series "A" gives
            ' "15/A" and number 15 with no series gives "15".
            If NTSCStr(rw("tm_serie")).Trim <> "" Then
                Riga += NTSCInt(rw("tm_numdoc")).ToString & "/" & NTSCStr(rw("tm_serie")).Trim()
            Else
                Riga += NTSCInt(rw("tm_numdoc")).ToString
            End If

            Riga += "+"
            ' Invoices and credit notes end with the six-digit yyMMdd document date, while
            ' despatch documents end with the literal "9" instead.
            If NTSCStr(rw("tm_tipork")) = "D" Then
                Riga += NTSCDate(rw("tm_datdoc")).ToString("yyMMdd")
            ElseIf NTSCStr(rw("tm_tipork")) = "£" Then
                Riga += NTSCDate(rw("tm_datdoc")).ToString("yyMMdd")
            ElseIf NTSCStr(rw("tm_tipork")) = "B" Then
                Riga += "9"
            End If

            Riga += "'"
            CreaBGM1fatture = Riga
        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaBGM1fatture = ""
        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea DTM Fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaDTM(ByVal rw As DataRow, ByVal Tipo As String) As String
        Dim Riga As String = ""
        Try

            ' The caller passes the qualifier. Qualifier 137 takes today's date, 95 and 171 both
            ' take tm_datdoc, and any other qualifier leaves the date element empty.
            Riga = String.Format("DTM+{0}:", Tipo)
            If Tipo = "137" Then
                Riga += Date.Today.ToString("yyyyMMdd")
            ElseIf Tipo = "95" Then
                Riga += NTSCDate(rw("tm_datdoc")).ToString("yyyyMMdd")
            ElseIf Tipo = "171" Then
                Riga += NTSCDate(rw("tm_datdoc")).ToString("yyyyMMdd")
            End If
            ' The 102 format qualifier tells the receiver that the date is written as CCYYMMDD,
            ' which matches the "yyyyMMdd" formats above.
            Riga += ":102"
            Riga += "'"

            CreaDTM = Riga
        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaDTM = ""
        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea NAS1 Fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaNAS1fatture(ByVal Tipo As String, ByVal nomeCliente As String) As String
        Dim Riga As String = ""
        Dim Cd_Forn As String = ""
        Dim dt As New DataTable
        Dim sSQL As String
        Try

            ' The SU party is the sender, built from the company record in tabanaz where
            ' tb_codanaz is 1. When that row is missing, the segment is only "NAD+SU+'".
            Riga = "NAD+SU+"


            sSQL = "Select * from tabanaz where tb_codanaz=1"
            dt = OpenRecordset(sSQL)
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)

                ' For the two customer names tested here, a fixed identifier with code 92 replaces
                ' the company VAT number. Every other customer gets the VAT number with qualifier
                ' ZZ.
                If nomeCliente = "ESSELUNGA" Then
                    Riga &= "495951"
                    Riga += ":92++"
                ElseIf nomeCliente = "RIALTO" Then
                    Riga &= "F249701"
                    Riga += ":92++"
                Else
                    Riga += NTSCStr(row("tb_azpiva"))
                    Riga += ":ZZ++"
                End If
                ' Apostrophes become spaces because an apostrophe would end the segment early.
                ' PadRight then Substring cuts the name to 35 characters without throwing on
                ' shorter text, and Trim removes the padding, so "ACME" stays "ACME".
                Riga += NTSCStr(row("tb_azrags1")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                Riga += "+"
                ' The address is cut at 30 characters rather than 35, using the same pad, cut and
                ' trim steps.
                Riga += NTSCStr(row("tb_azindir")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                Riga += "+"
                Riga += NTSCStr(row("tb_azcitta")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                Riga += "+"
                Riga += NTSCStr(row("tb_azprov")).Trim
                Riga += "+"
                Riga += NTSCStr(row("tb_azcap")).Trim
                Riga += "+"
                Riga += "IT"

                row = Nothing
            End If

            Riga += "'"
            dt.Dispose()
            CreaNAS1fatture = Riga
        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaNAS1fatture = ""

        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea RFF Fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaRFFfatture(ByVal Tipo As String) As String
        Dim Riga As String = ""
        Dim Cd_Forn As String = ""
        Dim dt As New DataTable
        Dim sSQL As String
        Try

            ' This overload takes its value from the tb_codanaz=1 company record. A Tipo that is
            ' not handled below, or a missing company row, gives just "RFF+" plus Tipo and the
            ' terminator.
            Riga = "RFF+"
            Riga += Tipo
            sSQL = "Select * from tabanaz where tb_codanaz=1"
            dt = OpenRecordset(sSQL)
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)

                ' Each qualifier picks one company field and writes it after a "+" separator. The
                ' exception is IT, which appends a fixed code after ":".
                Select Case Tipo
                    Case "VA"
                        Riga += "+" & NTSCStr(row("tb_azpiva")).Trim

                    Case "CCF"
                        Riga += "+" & NTSCStr(row("tb_azcodf")).Trim

                    Case "XA"
                        Riga += "+" & NTSCStr(row("tb_uffiva")).Trim

                    Case "CCN"
                        ' CCN joins the registration number and the tax office with an underscore,
                        ' so both values travel in one element.
                        Riga += "+" & NTSCStr(row("tb_reanum")).Trim & "_" & NTSCStr(row("tb_uffiva")).Trim

                    Case "CCV"
                        ' Unlike the amounts in CreaPAT1 and CreaCNT, the capital figure keeps the
                        ' culture-formatted N2 text, with no separator swapping.
                        Riga += "+Euro " & NTSCDec(row("tb_reacapsoc")).ToString("N2") & " i.v."

                    Case "IT"
                        Riga += ":303971"

                End Select
                row = Nothing

            End If

            Riga += "'"
            dt.Dispose()
            CreaRFFfatture = Riga
        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaRFFfatture = ""

        End Try
    End Function

    ''' <summary>
    ''' This overload reads the customer record from anagra instead of the company record. The
    ''' caller supplies the separator between qualifier and value, so the same VAT number can be
    ''' written after "+" or ":".
    ''' </summary>
    Public Overridable Function CreaRFFfatture(ByVal Tipo As String, ByVal ContoCliente As Integer, ByVal Separatore As String) As String
        Dim Riga As String = ""
        Dim Cd_Forn As String = ""
        Dim dt As New DataTable
        Dim sSQL As String
        Try

            Riga = "RFF+"
            Riga += Tipo & Separatore
            ' Only the first matching anagra row is used. If no row matches, the segment carries
            ' the qualifier and separator with no value.
            sSQL = "Select * from anagra where an_conto=" & ContoCliente
            dt = OpenRecordset(sSQL)
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)

                ' Only VA adds a value (the customer VAT number). Every other qualifier leaves the
                ' reference empty.
                Select Case Tipo
                    Case "VA"
                        Riga += NTSCStr(row("an_pariva")).Trim

                    Case Else
                End Select
                row = Nothing

            End If

            Riga += "'"
            dt.Dispose()
            CreaRFFfatture = Riga
        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaRFFfatture = ""

        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea RFF Fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaRFFfatture(ByVal Tipo As String, ByVal rw As DataRow) As String
        Dim Riga As String = ""
        Dim dt As New DataTable
        Try

            ' This overload builds references from the document row itself. For IT and TF it also
            ' makes an extra query keyed on that row.
            Riga = "RFF+"
            Riga += Tipo
            Select Case Tipo
                Case "AAM"
                    ' AAM writes number/series and then the yyMMdd document date as separate
                    ' elements. The series is not trimmed here, unlike in CreaBGM1fatture.
                    Riga += "+" + NTSCInt(rw("tm_numdoc")).ToString & "/" & NTSCStr(rw("tm_serie"))
                    Riga += "+"
                    Riga += NTSCDate(rw("tm_datdoc")).ToString("yyMMdd")

                Case "AAS"
                    ' AAS puts number/series in a component after ":" and adds no date.
                    Riga += ":" + NTSCInt(rw("tm_numdoc")).ToString & "/" & NTSCStr(rw("tm_serie"))

                Case "IT"
                    ' The destination code is looked up by customer account and destination code.
                    ' If there is no destdiv match, the result is "RFF+IT'".
                    Dim sSQL As String = "SELECT * FROM destdiv WHERE dd_conto=" & NTSCInt(rw("tm_conto")) & " AND dd_coddest=" & NTSCInt(rw("tm_coddest"))
                    dt = OpenRecordset(sSQL)
                    If dt.Rows.Count > 0 Then
                        Dim row As DataRow = dt.Rows(0)
                        Riga += ":" + NTSCStr(row("dd_codeori")).Trim
                        row = Nothing
                    End If

                Case "TF"
                    ' The same document is reread from testmagc by its full key (type, year,
                    ' series, number) to get tm_numdocex. CStrSQL quotes the two text keys for the
                    ' SQL text.
                    Dim sSQL As String = String.Format("SELECT * FROM testmagc WHERE tm_tipork={0} AND tm_anno={1} AND tm_serie={2} AND tm_numdoc={3}", _
                                                                  CStrSQL(rw("tm_tipork")), _
                                                                  NTSCInt(rw("tm_anno")), _
                                                                  CStrSQL(rw("tm_serie")), _
                                                                  NTSCInt(rw("tm_numdoc")))

                    dt = OpenRecordset(sSQL)
                    If dt.Rows.Count > 0 Then
                        Dim row As DataRow = dt.Rows(0)
                        Riga += "+" & NTSCStr(row("tm_numdocex")).Trim
                        row = Nothing
                        Riga += "+"
                        ' The date comes from the caller's row (tm_datpar), not from the reread
                        ' row, and it is written only when the reread finds the document.
                        Riga += NTSCDate(rw("tm_datpar")).ToString("yyMMdd")
                    End If
            End Select

            Riga += "'"
            CreaRFFfatture = Riga
        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaRFFfatture = ""

        End Try
    End Function


    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea CUX Fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaCUXfatture() As String
        Dim Riga As String
        Try

            ' The currency is always euro, with no qualifiers.
            Riga = "CUX+EUR"
            Riga += "'"
            CreaCUXfatture = Riga
        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaCUXfatture = ""

        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea NAI1fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaNAI1(ByVal ContoCliente As Integer) As String
        Dim Riga As String = ""
        Dim dt As New DataTable
        Dim sSQL As String
        Try

            ' The IV party is the invoicee, taken from the anagra customer record. It uses the
            ' same 35/30/35 cut and apostrophe replacement as the supplier NAD in CreaNAS1fatture.
            Riga = "NAD+IV+"

            ' With no matching customer the segment is just "NAD+IV+'".
            sSQL = "Select * from anagra where an_conto=" & ContoCliente
            dt = OpenRecordset(sSQL)
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)

                Riga += NTSCStr(row("an_pariva")).Trim
                Riga += ":ZZ++"

                Riga += NTSCStr(row("an_descr1")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                Riga += "+"
                Riga += NTSCStr(row("an_indir")).Replace("'", " ").PadRight(30).Substring(0, 30).Trim
                Riga += "+"
                Riga += NTSCStr(row("an_citta")).Replace("'", " ").PadRight(35).Substring(0, 35).Trim
                Riga += "+"
                Riga += NTSCStr(row("an_prov")).Trim
                Riga += "+"
                Riga += NTSCStr(row("an_cap")).Trim
                Riga += "+"
                Riga += "IT"

                row = Nothing

            End If

            Riga += "'"
            dt.Dispose()
            CreaNAI1 = Riga
        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaNAI1 = ""

        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea PAT1fatture
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaPAT1(ByVal rw As DataRow, ByVal CodPaga As String, ByVal DesPaga As String, ByVal nomeCliente As String) As String
        Dim Riga As String
        Dim dt As DataTable
        Dim sSQL As String
        Try
            ' tabpaga is queried with the document's own payment code, while the CodPaga argument
            ' is only written into the segment. If no payment row is found, dt.Rows(0) raises, and
            ' the catch returns an empty string.
            sSQL = "Select * from tabpaga where tb_codpaga=" & NTSCInt(rw("tm_codpaga")).ToString
            dt = OpenRecordset(sSQL)
            Riga = "PAT+"
            Riga += "03++"
            ' The first due date, tm_datsca_1, is written as yyMMdd, followed by the caller's
            ' payment code as a component.
            Riga += NTSCDate(rw("tm_datsca_1")).ToString("yyMMdd")
            Riga += ":"
            Riga += CodPaga
            ' For one specific customer name the segment carries an amount, the document total
            ' minus tm_totomag. All other customers get empty elements in that position, so the
            ' description always lands in the same element.
            If nomeCliente = "SOGEGROSS" Then
                Riga += "+++"
                ' N2 formatting followed by removing dots and turning commas into dots assumes a
                ' culture that groups thousands with dots and uses a decimal comma. For example,
                ' 1234.5 formats as "1.234,50" and is sent as "1234.50".
                Riga += (NTSCDec(rw("tm_totdoc")) - NTSCDec(rw("tm_totomag"))).ToString("N2").Replace(".", "").Replace(",", ".")
                Riga += "++"
            Else
                Riga += "+++++"
            End If
            ' The payment description is written as stored, with no apostrophe replacement or
            ' length cut, unlike the NAD name fields.
            Riga += NTSCStr(dt.Rows(0).Item("tb_despaga"))
            Riga += "'"
            dt.Dispose()
            CreaPAT1 = Riga
        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaPAT1 = ""

        End Try
    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea CNT  
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaCNT(ByVal rw As DataRow) As String

        Dim Riga As String
        Try

            ' Control qualifier 29 carries the document's net weight in kilograms (KGM).
            Riga = "CNT+29:"
            ' The weight uses three decimals with the same separator swap as the PAT amount, so
            ' 12.5 under an Italian-style culture becomes "12.500".
            Riga += NTSCDec(rw("tm_pesonetto")).ToString("N3").Replace(".", "").Replace(",", ".")
            Riga += ":KGM"
            Riga += "'"
            CreaCNT = Riga

        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaCNT = ""

        End Try

    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea UNS  
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaUNS(ByVal Tipo As String) As String

        Dim Riga As String
        Try

            ' The caller passes the section identifier, which the function appends after "UNS+"
            ' with no check.
            Riga = "UNS+" & Tipo
            Riga += "'"
            CreaUNS = Riga

        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaUNS = ""

        End Try

    End Function
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Crea Linea FTX  
    ''' </summary> 
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------- 
    Public Overridable Function CreaFTX(ByVal Tipo As String) As String

        Dim Riga As String
        Try

            ' Free text uses the fixed qualifiers ZZZ and 2, and the caller's text goes into the
            ' fourth element as it is. An apostrophe in it would therefore end the segment early.
            Riga = "FTX+ZZZ+2++" & Tipo
            Riga += "'"
            CreaFTX = Riga

        Catch ex As Exception

            GestErr(ex, Me, "")
            CreaFTX = ""

        End Try

    End Function

End Class

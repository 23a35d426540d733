' Builds fixed-width text records, one line per call, each starting with a three-letter tag (NAB,
' PAT, DET, LIN, DES, TAX, ALD) followed by fields at fixed positions. Data comes from DataRows
' supplied by the caller (mm_ document rows, mo_ order rows, tm_ due-date rows) plus lookups on
' anagra, BARCODE and TABCIVA. Amounts are formatted with the mask "000000000000.000", cut to 16
' characters and passed to TogliVirgola with 12 and 3; text fields are padded so later fields keep
' their offsets. Every method reports exceptions through GestErr and returns an empty string
' instead of a partial record.
Imports System.Data.Common
Imports NTSCore
Imports SytaVan.CLN__STD

Partial Public Class CLDVEHHED
  Inherits CLD__BASE
  'Crea Anagrafica
  Public Overridable Function CreaNAB(ByVal ContoCliente As Integer) As String

    Dim rwAna As DataRow
    Dim TmpStr As String = ""
    Dim SQLS As String
    Dim DtT As New DataTable

    Try
      TmpStr = "NAB"
      SQLS = "Select * from anagra where an_conto=" & ContoCliente
      DtT = OpenRecordset(SQLS, CLE__APP.DBTIPO.DBAZI, Nothing)
      ' When no anagra row matches the account, only the tag "NAB" is returned, with none of the
      ' padded fields.
      If DtT.Rows.Count > 0 Then
        rwAna = DtT.Rows(0)
        ' PadRight only pads and never truncates, so a value longer than its width pushes every
        ' later field to the right.
        TmpStr &= NTSCStr(rwAna("an_pariva")).PadRight(17)
        TmpStr &= "VA "
        TmpStr &= NTSCStr(rwAna("an_descr1")).PadRight(70)
        TmpStr &= NTSCStr(rwAna("an_indir")).PadRight(70)
        TmpStr &= NTSCStr(rwAna("an_citta")).PadRight(35)
        TmpStr &= NTSCStr(rwAna("an_prov")).PadRight(9)
        TmpStr &= NTSCStr(rwAna("an_cap")).PadRight(9)
        TmpStr &= "IT "
        TmpStr &= Space(86)
        rwAna = Nothing
      End If
      DtT.Dispose()
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function

  'Crea Conto Rate
  Public Overridable Function CreaPAT(ByVal rw As DataRow, ByVal CodPaga As String, ByVal DesPaga As String) As String

    Dim TmpStr As String = ""

    Try
      TmpStr = "PAT"

      TmpStr &= "10E"
      ' The first due date is written as a four-digit year followed by a two-digit month and day,
      ' with leading zeros and no separators.
      TmpStr &= Format(Year(NTSCDate(rw("tm_datsca_1"))), "0000") & _
                Format(Month(NTSCDate(rw("tm_datsca_1"))), "00") & _
                Format(DateAndTime.Day(NTSCDate(rw("tm_datsca_1"))), "00")
      TmpStr &= CodPaga
      ' The mask yields 12 integer digits, a separator and 3 decimals, 16 characters in all. For
      ' example, 1234.5 becomes "000000001234.500" before TogliVirgola; Left drops anything past
      ' 16 characters.
      TmpStr &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("tm_impsca_1")), "000000000000.000"), 16), 12, 3)
      TmpStr &= Space(10)
      TmpStr &= DesPaga.PadRight(35)
      TmpStr &= Space(105)

      ' tm_tipork "B" closes the record with code 31; every other value gets 30.
      If NTSCStr(rw("tm_tipork")) = "B" Then
        TmpStr &= "1  31 "
      Else
        TmpStr &= "1  30 "
      End If
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function

  Public Overridable Function CreaDET(ByVal NumeroRiga As Integer, ByVal rw As DataRow) As String

    Dim TmpStr As String = ""
    Dim TmpStr1 As String = ""

    Try

      TmpStr1 = NTSCStr(rw("mm_codart"))

      TmpStr = "DET"

      ' The row number is zero-filled to 6 digits, so row 7 is written as "000007".
      TmpStr &= NumeroRiga.ToString.PadLeft(6, "0"c)

      TmpStr &= Space(9)
      TmpStr &= Space(73)

      TmpStr &= TmpStr1.PadRight(35)

      TmpStr &= Space(35)

      ' tm_tipork "N" always gets L07, whatever mm_stasino holds.
      If NTSCStr(rw("mm_tipork")) = "N" Then

        TmpStr &= "L07"

      Else

        ' An mm_stasino value other than S, O, P, M or X matches no case. The status code is then
        ' left out, so the rest of the record starts 3 characters earlier.
        Select Case NTSCStr(rw("mm_stasino"))

          Case "S" 'Completo
            TmpStr &= "L01"

          Case "O", "P" 'Parziale
            TmpStr &= "L03"

          Case "M", "X" 'Eliminata
            TmpStr &= "L09"

        End Select

      End If

      ' The same quantity fills both quantity fields, each followed by the unit "CT ".
      TmpStr &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("mm_quant")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "CT "
      TmpStr &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("mm_quant")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "CT "
      TmpStr &= Space(19)

      ' The gross unit price mm_prezzo, followed by its qualifier.
      TmpStr &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("mm_prezzo")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "AABCT "

      ' A zero mm_quant writes a zero net unit price. Otherwise it is the net unit price rounded
      ' to 2 places away from zero, e.g. value 100 over quantity 3 gives 33.33.
      If NTSCDec(rw("mm_quant")) <> 0 Then
        TmpStr &= "+" & TogliVirgola(Left(Format(Math.Round(NTSCDec(rw("mm_valore")) / NTSCDec(rw("mm_quant")), 2, MidpointRounding.AwayFromZero), "000000000000.000"), 16), 12, 3)
      Else
        TmpStr &= "+" & TogliVirgola(Left(Format(0, "000000000000.000"), 16), 12, 3)
      End If
      TmpStr &= "AAACT "

      ' The line value mm_valore is written as it stands, with no rounding.
      TmpStr &= "+" & TogliVirgola(Left(Format(NTSCDec(rw("mm_valore")), "000000000000.000"), 16), 12, 3)
      TmpStr &= Space(22)
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function

  Public Overridable Function CreaLINbolle(ByVal NumeroRiga As Integer, ByVal rw As DataRow) As String

    Dim TmpStr As String = ""
    Dim TmpStr1 As String = ""

    Try

      ' The barcode is looked up in BARCODE by the row's article code, and the first bc_code
      ' returned goes into the 35-character item field.
      TmpStr1 = NTSCStr(GetCampoTabella("BARCODE", "bc_code", "bc_codart=" & CStrSQL(rw("mm_codart"))))

      TmpStr = "LIN"

      TmpStr &= NumeroRiga.ToString.PadLeft(6, "0"c)
      TmpStr &= TmpStr1.PadRight(35)
      TmpStr &= "EN "
      TmpStr &= Space(105)

      ' Left followed by PadRight gives exactly 35 characters, so a long description cannot shift
      ' later fields, unlike CreaDES.
      TmpStr &= Left(NTSCStr(rw("mm_descr")), 35).PadRight(35)

      ' Quantities in LIN records have no leading "+" sign, unlike those in DET records.
      TmpStr &= TogliVirgola(Left(Format(NTSCDec(rw("mm_quant")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "PCE"
      TmpStr &= TogliVirgola(Left(Format(NTSCDec(rw("mm_quant")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "PCE"

      ' Same status mapping as CreaDET. No L07 branch applies here, and an unmatched status again
      ' writes nothing.
      Select Case NTSCStr(rw("mm_stasino"))

        Case "S" 'Completo
          TmpStr &= "L01"

        Case "O", "P" 'Parziale
          TmpStr &= "L03"

        Case "M", "X" 'Eliminata
          TmpStr &= "L09"

      End Select

      TmpStr &= Space(9)


      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function

  Public Overridable Function CreaLINordini(ByVal NumeroRiga As Integer, ByVal rw As DataRow) As String

    Dim TmpStr As String = ""
    Dim TmpStr1 As String = ""

    Try

      ' Same barcode lookup as CreaLINbolle, but keyed on the order row's mo_codart.
      TmpStr1 = NTSCStr(GetCampoTabella("BARCODE", "bc_code", "bc_codart=" & CStrSQL(rw("mo_codart"))))

      TmpStr = "LIN"

      TmpStr &= Space(6)
      TmpStr &= Space(38)
      TmpStr &= TmpStr1.PadRight(35)
      TmpStr &= Space(70)

      TmpStr &= Left(NTSCStr(rw("mo_descr")), 35).PadRight(35)
      TmpStr &= Space(3)

      TmpStr &= TogliVirgola(Left(Format(NTSCDec(rw("mo_quant")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "PCE"
      TmpStr &= TogliVirgola(Left(Format(NTSCDec(rw("mo_prezzo")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "AAB"
      TmpStr &= "PCE"
      ' The constant 1 is formatted as "000000000001.000" and written as the price basis quantity.
      TmpStr &= TogliVirgola(Left(Format(1, "000000000000.000"), 16), 12, 3)
      TmpStr &= "A  "
      TmpStr &= TogliVirgola(Left(Format(NTSCDec(rw("mo_quant")), "000000000000.000"), 16), 12, 3)
      TmpStr &= "PCE"
      TmpStr &= Space(21)
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function


  Public Overridable Function CreaDES(ByVal rw As DataRow) As String

    Dim TmpStr As String = ""

    Try

      ' The description is padded to 175 characters but never cut, so the record length grows with
      ' longer text.
      TmpStr = "DES" & NTSCStr(rw("mm_descr")).PadRight(175)
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function

  Public Overridable Function CreaTAX(ByVal rw As DataRow) As String

    Dim TmpStr As String = ""
    Dim PercIvati As Integer = 0

    Try
      ' The VAT rate is read from TABCIVA through the row's mm_codiva and held as an Integer.
      PercIvati = NTSCInt(GetCampoTabella("TABCIVA", "tb_aliq", "tb_codciva=" & NTSCInt(rw("mm_codiva"))))

      TmpStr = "TAX"
      TmpStr &= "VAT"
      TmpStr &= ("IVA " & NTSCStr(PercIvati) & "%").PadRight(35)
      TmpStr &= "S  "
      ' The rate is wrapped as "0", two digits, then "0000", so 22 becomes "0220000". A rate of
      ' 100 or more would yield three digits.
      TmpStr &= "0" & (PercIvati.ToString.PadLeft(2, "0"c)) & "0000"
      ' The tax is mm_valore times the rate over 100, rounded to 2 places by ArrDbl. For example,
      ' 150 at 22 gives 33.00.
      TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(NTSCDec(rw("mm_valore")) * PercIvati / 100, 2), "000000000000.000"), 16), 12, 3)
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function

  'Function di utilizzo generale quando, sull'intestazione dei documenti o sulle righe, sono valorizzati i campi dello sconto
  Public Overridable Function CreaALDfatture(ByVal rw As DataRow, ByVal scont1 As Decimal, ByVal scont2 As Decimal, ByVal scont3 As Decimal) As String

    Dim TmpStr As String = ""

    Try
      TmpStr = "ALD"

      TmpStr &= "A  "
      TmpStr &= Space(38)
      TmpStr &= "PAD   "

      ' The four conditions cover every mix of zero and non-zero discounts except all three zero,
      ' and no two can match together. With all three zero, no amount or percentage is appended.
      If scont1 <> 0 And scont2 = 0 And scont3 = 0 Then
        ' The amount is price times scont1 over 100 times quantity. For example, price 10, 10% and
        ' quantity 3 give 3.00. The percentage is formatted as "010.0000" before TogliVirgola(…,
        ' 3, 4).
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mm_prezzo")) * scont1 / 100) * NTSCDec(rw("mm_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont1, "000.0000"), 8), 3, 4)
      End If

      ' With scont1 zero the subtraction leaves the price unchanged, so this equals price times
      ' scont2 over 100 times quantity.
      If scont1 = 0 And scont2 <> 0 And scont3 = 0 Then
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mm_prezzo")) - (NTSCDec(rw("mm_prezzo")) * scont1 / 100)) * scont2 / 100 * NTSCDec(rw("mm_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont2, "000.0000"), 8), 3, 4)
      End If

      ' The second discount applies to the price already reduced by the first, and only scont2 is
      ' written. For example, price 10, 10% then 5%, quantity 2 gives (10 − 1) × 0.05 × 2 = 0.90.
      If scont1 <> 0 And scont2 <> 0 And scont3 = 0 Then
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mm_prezzo")) - (NTSCDec(rw("mm_prezzo")) * scont1 / 100)) * scont2 / 100 * NTSCDec(rw("mm_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont2, "000.0000"), 8), 3, 4)
      End If

      ' The third discount applies after the first and second. For example, price 100 with 10%,
      ' 10% and 10% at quantity 1 gives 90 × 0.9 × 0.1 = 8.10, and only scont3 is written.
      If scont1 = 0 And scont2 <> 0 And scont3 <> 0 Or (scont1 <> 0 And scont2 <> 0 And scont3 <> 0) Or (scont1 = 0 And scont2 = 0 And scont3 <> 0) Or (scont1 <> 0 And scont2 = 0 And scont3 <> 0) Then
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mm_prezzo")) - (NTSCDec(rw("mm_prezzo")) * scont1 / 100)) * (100 - scont2) / 100 * scont3 / 100 * NTSCDec(rw("mm_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont3, "000.0000"), 8), 3, 4)
      End If

      TmpStr &= Space(3)
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function
  'Function di utilizzo generale quando, sull'intestazione dei documenti o sulle righe, sono valorizzati i campi dello sconto
  Public Overridable Function CreaALDConferme(ByVal rw As DataRow, ByVal scont1 As Decimal, ByVal scont2 As Decimal, ByVal scont3 As Decimal) As String

    Dim TmpStr As String = ""

    Try
      TmpStr = "ALD"

      TmpStr &= "A  "
      TmpStr &= Space(38)
      TmpStr &= "PAD   "

      ' Mirrors CreaALDfatture branch for branch, using order-row fields mo_prezzo and mo_quant
      ' instead of mm_ fields.
      If scont1 <> 0 And scont2 = 0 And scont3 = 0 Then
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mo_prezzo")) * scont1 / 100) * NTSCDec(rw("mo_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont1, "000.0000"), 8), 3, 4)
      End If

      If scont1 = 0 And scont2 <> 0 And scont3 = 0 Then
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mo_prezzo")) - (NTSCDec(rw("mo_prezzo")) * scont1 / 100)) * scont2 / 100 * NTSCDec(rw("mo_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont2, "000.0000"), 8), 3, 4)
      End If

      If scont1 <> 0 And scont2 <> 0 And scont3 = 0 Then
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mo_prezzo")) - (NTSCDec(rw("mo_prezzo")) * scont1 / 100)) * scont2 / 100 * NTSCDec(rw("mo_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont2, "000.0000"), 8), 3, 4)
      End If

      If scont1 = 0 And scont2 <> 0 And scont3 <> 0 Or (scont1 <> 0 And scont2 <> 0 And scont3 <> 0) Or (scont1 = 0 And scont2 = 0 And scont3 <> 0) Or (scont1 <> 0 And scont2 = 0 And scont3 <> 0) Then
        TmpStr &= "+" & TogliVirgola(Left(Format(ArrDbl(((NTSCDec(rw("mo_prezzo")) - (NTSCDec(rw("mo_prezzo")) * scont1 / 100)) * (100 - scont2) / 100 * scont3 / 100 * NTSCDec(rw("mo_quant"))), 2), "000000000000.000"), 16), 12, 3)
        TmpStr &= TogliVirgola(Left(Format(scont3, "000.0000"), 8), 3, 4)
      End If

      TmpStr &= Space(3)
      Return TmpStr

    Catch ex As Exception
      GestErr(ex, Me, "")
      Return ""

    End Try

  End Function

End Class

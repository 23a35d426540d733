' Reads movement lines of type 'U' from testmag and movmag and folds them into the in-memory
' ArrayMovimenti, then writes one TTHHSTMI row per folded entry under a running progressive.
' InserDatiTTHH0 drives the run and hands each source line to Inserimento or InserimentoDOCG.
' Those two methods merge lines of the same document whose keys match, and they spread each
' quantity over ten container columns, chosen by comparing its capacity with the public fields C1
' to C10. Lot details are looked up in ANALOTTI through GetCampoTabella, one field per call. A run
' with TipoStampa "DEF" sets mm_hhstarimb on the source lines and stores the last progressive, and
' SbloccaMovimenti sets that flag back to 'N' from a given date onward.
Option Explicit On
Imports SytaVan.CLN__STD
Imports System.Data.SqlClient
Imports SytaVan.CLE__APP

''' <summary>
''' The folding methods share instance state: they read C1 to C10 and grow ArrayMovimenti.
''' InserDatiTTHH0 resets ArrayMovimenti at its start, so entries from an earlier call never reach
''' the next call's inserts.
''' </summary>
Public Class CLD15HHRI
    Inherits CLD__BASE

#Region "Variabili"

    'Variabili Globali
    Public Structure StrutturaMovimento
        ''' <summary>
        ''' strSerie, lNumdoc and strDatadoc together form the document key. The folding methods
        ''' only look for a merge among the trailing run of entries that share all three.
        ''' </summary>
        Dim strSerie As String
        ''' <summary>
        ''' InserDatiTTHH0 fills this with the same tm_datdoc value as strDatadoc, and it is written
        ''' to tt_datpart.
        ''' </summary>
        Dim strDatareg As String
        Dim strDatadoc As String
        Dim lNumdoc As Integer
        Dim nCodvitigno As Integer
        ''' <summary>
        ''' Summed over every merged line as quantity plus dCalo, so for each entry dPrel always
        ''' equals dImbot + dCalo. Example: lines of 100 with dCalo 2 and 50 with dCalo 1 give dPrel
        ''' 153, dImbot 150 and dCalo 3.
        ''' </summary>
        Dim dPrel As Decimal
        Dim dImbot As Decimal
        Dim dCalo As Decimal
        Dim lVasca As Integer
        Dim lLotto As Integer
        Dim nCodcolore As Integer
        ''' <summary>
        ''' These ten are Decimal container counts, one per capacity C1..C10. Each holds quantity
        ''' divided by container size, summed over merged lines, so it is fractional when a quantity
        ''' is not a whole number of containers.
        ''' </summary>
        Dim lLitric1 As Decimal
        Dim lLitric2 As Decimal
        Dim lLitric3 As Decimal
        Dim lLitric4 As Decimal
        Dim lLitric5 As Decimal
        Dim lLitric6 As Decimal
        Dim lLitric7 As Decimal
        Dim lLitric8 As Decimal
        Dim lLitric9 As Decimal
        Dim lLitric10 As Decimal
        Dim strNote As String
        ''' <summary>
        ''' The lot text fields hold a single space instead of an empty string whenever the ANALOTTI
        ''' lookup finds nothing usable.
        ''' </summary>
        Dim strDesLotto As String
        Dim strAlfLotto As String
        Dim strLottoX As String
        Dim strDtPrepLotto As String
        Dim strDtScadLotto As String
        Dim strNoteLotto As String
        ''' <summary>
        ''' In InserimentoDOCG the article code takes the place of nCodvitigno in the merge key.
        ''' </summary>
        Dim strCodart As String
        Dim strDesart As String
        Dim strDesint As String
        ''' <summary>
        ''' Comes from lottoCar, the lot of the originating movement line MOVMG1. It is part of the
        ''' merge key, and its description and lottox are looked up with that line's article
        ''' (sCodartCar), not with strCodart.
        ''' </summary>
        Dim lLottoCar As Integer    'LOTTO CARATTERISTICA
        Dim strDesLottoCar As String
        Dim strLottoXCar As String
    End Structure

    ''' <summary>
    ''' Each incoming capacity is compared for exact equality with C1 to C10 in order, and the first
    ''' equal field picks the column, so duplicated values always route to the lower-numbered
    ''' column. Where a Case Else exists, the first field equal to 999 acts as the catch-all column.
    ''' This file reads these fields but never assigns them.
    ''' </summary>
    Public C1 As Decimal
    Public C2 As Decimal
    Public C3 As Decimal
    Public C4 As Decimal
    Public C5 As Decimal
    Public C6 As Decimal
    Public C7 As Decimal
    Public C8 As Decimal
    Public C9 As Decimal
    Public C10 As Decimal
    ''' <summary>
    ''' Slot 0 stays empty after ReDim ArrayMovimenti(0), and real entries start at 1. This is why
    ''' the append index is UBound + 1 and the insert loop in InserDatiTTHH0 starts from 1.
    ''' </summary>
    Public ArrayMovimenti() As StrutturaMovimento
    Public TotIncassi() As Integer
    Public TotIncassiVal() As Decimal

#End Region

    ''' <summary>
    ''' Folds one movement line into ArrayMovimenti, either by adding to a matching entry of the
    ''' same document or by appending a new one. dCapacita picks the column, while a non-zero dCap2
    ''' replaces it as divisor. Example: quantity 540, dCapacita 100 and dCap2 54, with C3 = 100,
    ''' add 10 to lLitric3.
    ''' </summary>
    Public Overridable Sub Inserimento(ByVal strDitta As String, ByVal strSerie As String, ByVal lNumdoc As Integer, ByVal strDatdoc As String, ByVal strDatpar As String, ByVal nCodvitigno As Integer, _
        ByVal dQuantita As Decimal, ByVal dCalo As Decimal, ByVal dCapacita As Decimal, ByVal nColore As Integer, ByVal lLotto As Integer, ByVal lVasca As Integer, _
        ByVal sNote As String, ByVal sCodart As String, ByVal sDesart As String, ByVal sDesint As String, ByVal lLottoCar As Integer, _
        ByVal sCodartCar As String, ByVal dCap2 As Decimal _
        )

        ' Richiamato solo per TipoBF ViniUva7 e ag. Manca capacita in magazzino, la prendo da movimago per valorizzare c-doppio
        Dim nIndice As Integer = 0
        Dim nIndiceMovimento As Integer = 0
        Dim bMovimentoEsistente As Boolean = False
        Dim sValore As String = ""

        ' The append position is computed before the search, because the search reuses nIndice; it
        ' is used only when no merge happens.
        nIndiceMovimento = UBound(ArrayMovimenti) + 1

        'Ricerco se il movimento esiste già...
        For nIndice = UBound(ArrayMovimenti) To 0 Step -1
            ' The scan runs backwards and stops at the first entry of another document, so only
            ' the current document's trailing block is searched. This relies on lines arriving
            ' grouped by document. A line of a document that was seen earlier, but is no longer
            ' last, gets a separate entry.
            If (ArrayMovimenti(nIndice).strSerie = strSerie And _
                    ArrayMovimenti(nIndice).lNumdoc = lNumdoc And _
                    ArrayMovimenti(nIndice).strDatadoc = strDatdoc) Then

                ' Within the document, lines merge only when nCodvitigno, lVasca, lLotto and
                ' lLottoCar all match. Note, colour, register date and descriptions keep the
                ' values of the first line.
                If ArrayMovimenti(nIndice).nCodvitigno = nCodvitigno And _
                    ArrayMovimenti(nIndice).lVasca = lVasca And _
                    ArrayMovimenti(nIndice).lLotto = lLotto And _
                    ArrayMovimenti(nIndice).lLottoCar = lLottoCar Then

                    ArrayMovimenti(nIndice).dCalo = ArrayMovimenti(nIndice).dCalo + dCalo
                    ' dPrel grows by quantity plus dCalo and dImbot by quantity only, which keeps
                    ' dPrel = dImbot + dCalo.
                    ArrayMovimenti(nIndice).dPrel = ArrayMovimenti(nIndice).dPrel + dQuantita + dCalo
                    ArrayMovimenti(nIndice).dImbot = ArrayMovimenti(nIndice).dImbot + dQuantita

                    ' The dCap2 branch has no Case Else. When dCapacita equals none of C1..C10,
                    ' the quantities above are still added but no container column changes.
                    If dCap2 <> 0 Then
                        Select Case dCapacita
                            Case Is = C1
                                ArrayMovimenti(nIndice).lLitric1 = ArrayMovimenti(nIndice).lLitric1 + (dQuantita / dCap2)
                            Case Is = C2
                                ArrayMovimenti(nIndice).lLitric2 = ArrayMovimenti(nIndice).lLitric2 + (dQuantita / dCap2)
                            Case Is = C3
                                ArrayMovimenti(nIndice).lLitric3 = ArrayMovimenti(nIndice).lLitric3 + (dQuantita / dCap2)
                            Case Is = C4
                                ArrayMovimenti(nIndice).lLitric4 = ArrayMovimenti(nIndice).lLitric4 + (dQuantita / dCap2)
                            Case Is = C5
                                ArrayMovimenti(nIndice).lLitric5 = ArrayMovimenti(nIndice).lLitric5 + (dQuantita / dCap2)
                            Case Is = C6
                                ArrayMovimenti(nIndice).lLitric6 = ArrayMovimenti(nIndice).lLitric6 + (dQuantita / dCap2)
                            Case Is = C7
                                ArrayMovimenti(nIndice).lLitric7 = ArrayMovimenti(nIndice).lLitric7 + (dQuantita / dCap2)
                            Case Is = C8
                                ArrayMovimenti(nIndice).lLitric8 = ArrayMovimenti(nIndice).lLitric8 + (dQuantita / dCap2)
                            Case Is = C9
                                ArrayMovimenti(nIndice).lLitric9 = ArrayMovimenti(nIndice).lLitric9 + (dQuantita / dCap2)
                            Case Is = C10
                                ArrayMovimenti(nIndice).lLitric10 = ArrayMovimenti(nIndice).lLitric10 + (dQuantita / dCap2)
                        End Select
                    Else
                        ' The dCapacita branch tries an exact match first, then the first column
                        ' whose capacity is 999; if neither exists, no column changes. A zero
                        ' divisor that reaches any division here raises DivideByZeroException, as
                        ' Decimal division does.
                        Select Case dCapacita
                            Case Is = C1
                                ArrayMovimenti(nIndice).lLitric1 = ArrayMovimenti(nIndice).lLitric1 + (dQuantita / dCapacita)
                            Case Is = C2
                                ArrayMovimenti(nIndice).lLitric2 = ArrayMovimenti(nIndice).lLitric2 + (dQuantita / dCapacita)
                            Case Is = C3
                                ArrayMovimenti(nIndice).lLitric3 = ArrayMovimenti(nIndice).lLitric3 + (dQuantita / dCapacita)
                            Case Is = C4
                                ArrayMovimenti(nIndice).lLitric4 = ArrayMovimenti(nIndice).lLitric4 + (dQuantita / dCapacita)
                            Case Is = C5
                                ArrayMovimenti(nIndice).lLitric5 = ArrayMovimenti(nIndice).lLitric5 + (dQuantita / dCapacita)
                            Case Is = C6
                                ArrayMovimenti(nIndice).lLitric6 = ArrayMovimenti(nIndice).lLitric6 + (dQuantita / dCapacita)
                            Case Is = C7
                                ArrayMovimenti(nIndice).lLitric7 = ArrayMovimenti(nIndice).lLitric7 + (dQuantita / dCapacita)
                            Case Is = C8
                                ArrayMovimenti(nIndice).lLitric8 = ArrayMovimenti(nIndice).lLitric8 + (dQuantita / dCapacita)
                            Case Is = C9
                                ArrayMovimenti(nIndice).lLitric9 = ArrayMovimenti(nIndice).lLitric9 + (dQuantita / dCapacita)
                            Case Is = C10
                                ArrayMovimenti(nIndice).lLitric10 = ArrayMovimenti(nIndice).lLitric10 + (dQuantita / dCapacita)
                            ' Example: capacity 0.375, no Ck equal to it and C10 the only 999 give
                            ' 1.5 / 0.375 = 4 added to lLitric10.
                            Case Else
                                If C1 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric1 = ArrayMovimenti(nIndice).lLitric1 + (dQuantita / dCapacita)
                                ElseIf C2 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric2 = ArrayMovimenti(nIndice).lLitric2 + (dQuantita / dCapacita)
                                ElseIf C3 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric3 = ArrayMovimenti(nIndice).lLitric3 + (dQuantita / dCapacita)
                                ElseIf C4 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric4 = ArrayMovimenti(nIndice).lLitric4 + (dQuantita / dCapacita)
                                ElseIf C5 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric5 = ArrayMovimenti(nIndice).lLitric5 + (dQuantita / dCapacita)
                                ElseIf C6 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric6 = ArrayMovimenti(nIndice).lLitric6 + (dQuantita / dCapacita)
                                ElseIf C7 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric7 = ArrayMovimenti(nIndice).lLitric7 + (dQuantita / dCapacita)
                                ElseIf C8 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric8 = ArrayMovimenti(nIndice).lLitric8 + (dQuantita / dCapacita)
                                ElseIf C9 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric9 = ArrayMovimenti(nIndice).lLitric9 + (dQuantita / dCapacita)
                                ElseIf C10 = 999 Then
                                    ArrayMovimenti(nIndice).lLitric10 = ArrayMovimenti(nIndice).lLitric10 + (dQuantita / dCapacita)
                                End If
                        End Select
                    End If
                    ' Returning here after a merge skips the append below.
                    Exit Sub
                End If
            Else
                ' A different document ends the search, and control falls through to the append.
                Exit For
            End If
        Next nIndice

        'Aggiungo Riga Array Movimenti
        ReDim Preserve ArrayMovimenti(nIndiceMovimento)

        ' Key fields and quantities come straight from the arguments. Lot text fields start as a
        ' single space and change only when a lookup returns a value.
        ArrayMovimenti(nIndiceMovimento).strSerie = strSerie
        ArrayMovimenti(nIndiceMovimento).lNumdoc = lNumdoc
        ArrayMovimenti(nIndiceMovimento).strDatadoc = strDatdoc
        ArrayMovimenti(nIndiceMovimento).strDatareg = strDatpar
        ArrayMovimenti(nIndiceMovimento).nCodvitigno = nCodvitigno
        ArrayMovimenti(nIndiceMovimento).nCodcolore = nColore
        ArrayMovimenti(nIndiceMovimento).dCalo = dCalo
        ArrayMovimenti(nIndiceMovimento).dPrel = dQuantita + dCalo
        ArrayMovimenti(nIndiceMovimento).dImbot = dQuantita
        ArrayMovimenti(nIndiceMovimento).lVasca = lVasca
        ArrayMovimenti(nIndiceMovimento).lLotto = lLotto
        ArrayMovimenti(nIndiceMovimento).strNote = sNote

        ArrayMovimenti(nIndiceMovimento).strCodart = sCodart
        ArrayMovimenti(nIndiceMovimento).strDesart = sDesart
        ArrayMovimenti(nIndiceMovimento).strDesint = sDesint

        ArrayMovimenti(nIndiceMovimento).lLottoCar = lLottoCar
        ArrayMovimenti(nIndiceMovimento).strDesLottoCar = " "
        ArrayMovimenti(nIndiceMovimento).strLottoXCar = " "

        ArrayMovimenti(nIndiceMovimento).strDesLotto = " "
        ArrayMovimenti(nIndiceMovimento).strAlfLotto = " "
        ArrayMovimenti(nIndiceMovimento).strLottoX = " "
        ArrayMovimenti(nIndiceMovimento).strDtPrepLotto = " "
        ArrayMovimenti(nIndiceMovimento).strDtScadLotto = " "
        ArrayMovimenti(nIndiceMovimento).strNoteLotto = " "

        ' ANALOTTI is queried by company, article and lot number. For the characteristic lot the
        ' article is sCodartCar, taken from the originating line.
        If lLottoCar > 0 Then
            ' Each GetCampoTabella call opens its own connection and transaction, so a new entry
            ' that has both lots costs up to eight round trips.
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_descr", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodartCar) & " AND alo_lotto = " & lLottoCar))
            ' GetCampoTabella returns "0" for a missing row or a NULL value, so "0" is treated
            ' like empty. A stored text of exactly "0" is therefore also replaced by a space.
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strDesLottoCar = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strDesLottoCar = sValore
            End If

            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_lottox", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodartCar) & " AND alo_lotto = " & lLottoCar))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strLottoXCar = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strLottoXCar = sValore
            End If
        End If
        ' A lot number of 0 or less skips every lookup, and the fields keep their single space.
        If lLotto > 0 Then
            'Descrizione lotto
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_descr", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strDesLotto = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strDesLotto = sValore
            End If
            'Codice alfa
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_codalf", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strAlfLotto = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strAlfLotto = sValore
            End If
            'Codice LottoX
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_lottox", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strLottoX = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strLottoX = sValore
            End If

            'Data preparazione
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_dtprep", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            ' Date text is kept only when IsDate accepts it. Anything else, including the "0"
            ' fallback, becomes a space.
            If IsDate(sValore) Then
                ArrayMovimenti(nIndiceMovimento).strDtPrepLotto = sValore
            Else
                ArrayMovimenti(nIndiceMovimento).strDtPrepLotto = " "
            End If

            'Data scadenza
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_dtscad", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If IsDate(sValore) Then
                ArrayMovimenti(nIndiceMovimento).strDtScadLotto = sValore
            Else
                ArrayMovimenti(nIndiceMovimento).strDtScadLotto = " "
            End If
            'Note
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_note", "codditt = " & CStrSQL(strDitta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strNoteLotto = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strNoteLotto = sValore
            End If
        End If

        'Aggiorno il progressivo contenitori
        If dCap2 <> 0 Then
            ' Column choice here matches the merge branch, but the value is assigned instead of
            ' added because a new entry's columns start at zero.
            Select Case dCapacita
                Case Is = C1
                    ArrayMovimenti(nIndiceMovimento).lLitric1 = dQuantita / dCap2
                Case Is = C2
                    ArrayMovimenti(nIndiceMovimento).lLitric2 = dQuantita / dCap2
                Case Is = C3
                    ArrayMovimenti(nIndiceMovimento).lLitric3 = dQuantita / dCap2
                Case Is = C4
                    ArrayMovimenti(nIndiceMovimento).lLitric4 = dQuantita / dCap2
                Case Is = C5
                    ArrayMovimenti(nIndiceMovimento).lLitric5 = dQuantita / dCap2
                Case Is = C6
                    ArrayMovimenti(nIndiceMovimento).lLitric6 = dQuantita / dCap2
                Case Is = C7
                    ArrayMovimenti(nIndiceMovimento).lLitric7 = dQuantita / dCap2
                Case Is = C8
                    ArrayMovimenti(nIndiceMovimento).lLitric8 = dQuantita / dCap2
                Case Is = C9
                    ArrayMovimenti(nIndiceMovimento).lLitric9 = dQuantita / dCap2
                Case Is = C10
                    ArrayMovimenti(nIndiceMovimento).lLitric10 = dQuantita / dCap2
            End Select
        Else
            ' Same rule as the merge branch: exact capacity match, then the first 999 column,
            ' otherwise every column stays zero.
            Select Case dCapacita
                Case Is = C1
                    ArrayMovimenti(nIndiceMovimento).lLitric1 = dQuantita / dCapacita
                Case Is = C2
                    ArrayMovimenti(nIndiceMovimento).lLitric2 = dQuantita / dCapacita
                Case Is = C3
                    ArrayMovimenti(nIndiceMovimento).lLitric3 = dQuantita / dCapacita
                Case Is = C4
                    ArrayMovimenti(nIndiceMovimento).lLitric4 = dQuantita / dCapacita
                Case Is = C5
                    ArrayMovimenti(nIndiceMovimento).lLitric5 = dQuantita / dCapacita
                Case Is = C6
                    ArrayMovimenti(nIndiceMovimento).lLitric6 = dQuantita / dCapacita
                Case Is = C7
                    ArrayMovimenti(nIndiceMovimento).lLitric7 = dQuantita / dCapacita
                Case Is = C8
                    ArrayMovimenti(nIndiceMovimento).lLitric8 = dQuantita / dCapacita
                Case Is = C9
                    ArrayMovimenti(nIndiceMovimento).lLitric9 = dQuantita / dCapacita
                Case Is = C10
                    ArrayMovimenti(nIndiceMovimento).lLitric10 = dQuantita / dCapacita
                Case Else
                    If C1 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric1 = dQuantita / dCapacita
                    ElseIf C2 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric2 = dQuantita / dCapacita
                    ElseIf C3 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric3 = dQuantita / dCapacita
                    ElseIf C4 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric4 = dQuantita / dCapacita
                    ElseIf C5 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric5 = dQuantita / dCapacita
                    ElseIf C6 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric6 = dQuantita / dCapacita
                    ElseIf C7 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric7 = dQuantita / dCapacita
                    ElseIf C8 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric8 = dQuantita / dCapacita
                    ElseIf C9 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric9 = dQuantita / dCapacita
                    ElseIf C10 = 999 Then
                        ArrayMovimenti(nIndiceMovimento).lLitric10 = dQuantita / dCapacita
                    End If
            End Select
        End If

    End Sub

    'Inserimento DOCG
    Public Overridable Sub InserimentoDOCG(ByVal strditta As String, ByVal strSerie As String, ByVal lNumdoc As Integer, ByVal strDatdoc As String, ByVal strDatpar As String, ByVal nCodvitigno As Integer, _
        ByVal dQuantita As Decimal, ByVal dCalo As Decimal, ByVal dCapacita As Decimal, ByVal nColore As Integer, ByVal lLotto As Integer, ByVal lVasca As Integer, _
        ByVal sNote As String, ByVal sCodart As String, ByVal sDesart As String, ByVal sDesint As String, ByVal lLottoCar As Integer, _
        ByVal sCodartCar As String _
        )

        ' Folds a line exactly as Inserimento does, for articles whose nCodvitigno is 0. strCodart
        ' replaces nCodvitigno in the merge key, and there is no dCap2, so dCapacita both picks
        ' the column and divides.
        Dim nIndice As Integer = 0
        Dim nIndiceMovimento As Integer = 0
        Dim bMovimentoEsistente As Boolean = False
        Dim sValore As String = ""

        nIndiceMovimento = UBound(ArrayMovimenti) + 1

        'Ricerco se il movimento esiste già...
        For nIndice = UBound(ArrayMovimenti) To 0 Step -1
            ' This is the same backward scan over the current document's trailing block, so it
            ' depends on the same grouping of incoming lines.
            If (ArrayMovimenti(nIndice).strSerie = strSerie And _
                    ArrayMovimenti(nIndice).lNumdoc = lNumdoc And _
                    ArrayMovimenti(nIndice).strDatadoc = strDatdoc) Then

                ' Matching on the article code keeps different articles of one document apart;
                ' with nCodvitigno they would all merge, since it is 0 for every line sent here.
                If ArrayMovimenti(nIndice).strCodart = sCodart And _
                    ArrayMovimenti(nIndice).lVasca = lVasca And _
                    ArrayMovimenti(nIndice).lLotto = lLotto And _
                    ArrayMovimenti(nIndice).lLottoCar = lLottoCar Then

                    ArrayMovimenti(nIndice).dCalo = ArrayMovimenti(nIndice).dCalo + dCalo
                    ArrayMovimenti(nIndice).dPrel = ArrayMovimenti(nIndice).dPrel + dQuantita + dCalo
                    ArrayMovimenti(nIndice).dImbot = ArrayMovimenti(nIndice).dImbot + dQuantita

                    ' A capacity that equals no Ck, with no 999 column, adds the quantities above
                    ' but leaves every column unchanged.
                    Select Case dCapacita
                        Case Is = C1
                            ArrayMovimenti(nIndice).lLitric1 = ArrayMovimenti(nIndice).lLitric1 + (dQuantita / dCapacita)
                        Case Is = C2
                            ArrayMovimenti(nIndice).lLitric2 = ArrayMovimenti(nIndice).lLitric2 + (dQuantita / dCapacita)
                        Case Is = C3
                            ArrayMovimenti(nIndice).lLitric3 = ArrayMovimenti(nIndice).lLitric3 + (dQuantita / dCapacita)
                        Case Is = C4
                            ArrayMovimenti(nIndice).lLitric4 = ArrayMovimenti(nIndice).lLitric4 + (dQuantita / dCapacita)
                        Case Is = C5
                            ArrayMovimenti(nIndice).lLitric5 = ArrayMovimenti(nIndice).lLitric5 + (dQuantita / dCapacita)
                        Case Is = C6
                            ArrayMovimenti(nIndice).lLitric6 = ArrayMovimenti(nIndice).lLitric6 + (dQuantita / dCapacita)
                        Case Is = C7
                            ArrayMovimenti(nIndice).lLitric7 = ArrayMovimenti(nIndice).lLitric7 + (dQuantita / dCapacita)
                        Case Is = C8
                            ArrayMovimenti(nIndice).lLitric8 = ArrayMovimenti(nIndice).lLitric8 + (dQuantita / dCapacita)
                        Case Is = C9
                            ArrayMovimenti(nIndice).lLitric9 = ArrayMovimenti(nIndice).lLitric9 + (dQuantita / dCapacita)
                        Case Is = C10
                            ArrayMovimenti(nIndice).lLitric10 = ArrayMovimenti(nIndice).lLitric10 + (dQuantita / dCapacita)
                        Case Else
                            If C1 = 999 Then
                                ArrayMovimenti(nIndice).lLitric1 = ArrayMovimenti(nIndice).lLitric1 + (dQuantita / dCapacita)
                            ElseIf C2 = 999 Then
                                ArrayMovimenti(nIndice).lLitric2 = ArrayMovimenti(nIndice).lLitric2 + (dQuantita / dCapacita)
                            ElseIf C3 = 999 Then
                                ArrayMovimenti(nIndice).lLitric3 = ArrayMovimenti(nIndice).lLitric3 + (dQuantita / dCapacita)
                            ElseIf C4 = 999 Then
                                ArrayMovimenti(nIndice).lLitric4 = ArrayMovimenti(nIndice).lLitric4 + (dQuantita / dCapacita)
                            ElseIf C5 = 999 Then
                                ArrayMovimenti(nIndice).lLitric5 = ArrayMovimenti(nIndice).lLitric5 + (dQuantita / dCapacita)
                            ElseIf C6 = 999 Then
                                ArrayMovimenti(nIndice).lLitric6 = ArrayMovimenti(nIndice).lLitric6 + (dQuantita / dCapacita)
                            ElseIf C7 = 999 Then
                                ArrayMovimenti(nIndice).lLitric7 = ArrayMovimenti(nIndice).lLitric7 + (dQuantita / dCapacita)
                            ElseIf C8 = 999 Then
                                ArrayMovimenti(nIndice).lLitric8 = ArrayMovimenti(nIndice).lLitric8 + (dQuantita / dCapacita)
                            ElseIf C9 = 999 Then
                                ArrayMovimenti(nIndice).lLitric9 = ArrayMovimenti(nIndice).lLitric9 + (dQuantita / dCapacita)
                            ElseIf C10 = 999 Then
                                ArrayMovimenti(nIndice).lLitric10 = ArrayMovimenti(nIndice).lLitric10 + (dQuantita / dCapacita)
                            End If
                    End Select
                    Exit Sub
                End If
            Else
                Exit For
            End If
        Next nIndice

        'Aggiungo Riga Array Movimenti

        ReDim Preserve ArrayMovimenti(nIndiceMovimento)

        ' nCodvitigno is stored as passed, which is 0 for every call from InserDatiTTHH0.
        ArrayMovimenti(nIndiceMovimento).strSerie = strSerie
        ArrayMovimenti(nIndiceMovimento).lNumdoc = lNumdoc
        ArrayMovimenti(nIndiceMovimento).strDatadoc = strDatdoc
        ArrayMovimenti(nIndiceMovimento).strDatareg = strDatpar
        ArrayMovimenti(nIndiceMovimento).nCodvitigno = nCodvitigno
        ArrayMovimenti(nIndiceMovimento).nCodcolore = nColore
        ArrayMovimenti(nIndiceMovimento).dCalo = dCalo
        ArrayMovimenti(nIndiceMovimento).dPrel = dQuantita + dCalo
        ArrayMovimenti(nIndiceMovimento).dImbot = dQuantita
        ArrayMovimenti(nIndiceMovimento).lVasca = lVasca
        ArrayMovimenti(nIndiceMovimento).lLotto = lLotto
        ArrayMovimenti(nIndiceMovimento).strNote = sNote

        ArrayMovimenti(nIndiceMovimento).strCodart = sCodart
        ArrayMovimenti(nIndiceMovimento).strDesart = sDesart
        ArrayMovimenti(nIndiceMovimento).strDesint = sDesint

        ArrayMovimenti(nIndiceMovimento).lLottoCar = lLottoCar
        ArrayMovimenti(nIndiceMovimento).strDesLottoCar = " "
        ArrayMovimenti(nIndiceMovimento).strLottoXCar = " "

        ArrayMovimenti(nIndiceMovimento).strDesLotto = " "
        ArrayMovimenti(nIndiceMovimento).strAlfLotto = " "
        ArrayMovimenti(nIndiceMovimento).strLottoX = " "
        ArrayMovimenti(nIndiceMovimento).strDtPrepLotto = " "
        ArrayMovimenti(nIndiceMovimento).strDtScadLotto = " "
        ArrayMovimenti(nIndiceMovimento).strNoteLotto = " "

        ' The lot lookups and their space fallbacks are the same as in Inserimento.
        If lLottoCar > 0 Then
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_descr", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodartCar) & " AND alo_lotto = " & lLottoCar))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strDesLottoCar = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strDesLottoCar = sValore
            End If

            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_lottox", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodartCar) & " AND alo_lotto = " & lLottoCar))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strLottoXCar = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strLottoXCar = sValore
            End If
        End If
        If lLotto > 0 Then
            'Descrizione lotto
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_descr", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strDesLotto = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strDesLotto = sValore
            End If
            'Codice alfa
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_codalf", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strAlfLotto = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strAlfLotto = sValore
            End If
            'Codice LottoX
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_lottox", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strLottoX = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strLottoX = sValore
            End If

            'Data preparazione
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_dtprep", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If IsDate(sValore) Then
                ArrayMovimenti(nIndiceMovimento).strDtPrepLotto = sValore
            Else
                ArrayMovimenti(nIndiceMovimento).strDtPrepLotto = " "
            End If

            'Data scadenza
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_dtscad", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If IsDate(sValore) Then
                ArrayMovimenti(nIndiceMovimento).strDtScadLotto = sValore
            Else
                ArrayMovimenti(nIndiceMovimento).strDtScadLotto = " "
            End If
            'Note
            sValore = NTSCStr(GetCampoTabella("ANALOTTI", "alo_note", "codditt = " & CStrSQL(strditta) & " AND alo_codart=" & CStrSQL(sCodart) & " AND alo_lotto = " & lLotto))
            If sValore = "" Or sValore = "0" Then
                ArrayMovimenti(nIndiceMovimento).strNoteLotto = " "
            Else
                ArrayMovimenti(nIndiceMovimento).strNoteLotto = sValore
            End If
        End If

        'Aggiorno il progressivo contenitori
        Select Case dCapacita
            ' Column choice follows the merge branch above, assigning instead of adding.
            Case Is = C1
                ArrayMovimenti(nIndiceMovimento).lLitric1 = dQuantita / dCapacita
            Case Is = C2
                ArrayMovimenti(nIndiceMovimento).lLitric2 = dQuantita / dCapacita
            Case Is = C3
                ArrayMovimenti(nIndiceMovimento).lLitric3 = dQuantita / dCapacita
            Case Is = C4
                ArrayMovimenti(nIndiceMovimento).lLitric4 = dQuantita / dCapacita
            Case Is = C5
                ArrayMovimenti(nIndiceMovimento).lLitric5 = dQuantita / dCapacita
            Case Is = C6
                ArrayMovimenti(nIndiceMovimento).lLitric6 = dQuantita / dCapacita
            Case Is = C7
                ArrayMovimenti(nIndiceMovimento).lLitric7 = dQuantita / dCapacita
            Case Is = C8
                ArrayMovimenti(nIndiceMovimento).lLitric8 = dQuantita / dCapacita
            Case Is = C9
                ArrayMovimenti(nIndiceMovimento).lLitric9 = dQuantita / dCapacita
            Case Is = C10
                ArrayMovimenti(nIndiceMovimento).lLitric10 = dQuantita / dCapacita
            Case Else
                If C1 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric1 = dQuantita / dCapacita
                ElseIf C2 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric2 = dQuantita / dCapacita
                ElseIf C3 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric3 = dQuantita / dCapacita
                ElseIf C4 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric4 = dQuantita / dCapacita
                ElseIf C5 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric5 = dQuantita / dCapacita
                ElseIf C6 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric6 = dQuantita / dCapacita
                ElseIf C7 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric7 = dQuantita / dCapacita
                ElseIf C8 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric8 = dQuantita / dCapacita
                ElseIf C9 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric9 = dQuantita / dCapacita
                ElseIf C10 = 999 Then
                    ArrayMovimenti(nIndiceMovimento).lLitric10 = dQuantita / dCapacita
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Deletes every row of NomeTabella whose column sTTID equals lIITTid; the table and column
    ''' names are spliced into the statement as given. Any failure is rethrown as NTSException
    ''' carrying the statement text.
    ''' </summary>
    Public Overridable Sub ResetTable(ByVal NomeTabella As String, ByVal sTTID As String, ByVal lIITTid As Integer)
        Dim strSQL As String
        Try
            strSQL = "DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid
            Execute(strSQL)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, "DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid, oApp.InfoError))
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one TTHHSTMI row was written, under instance id lIITTstdb.
    ''' TipoStampa "DEF" also sets mm_hhstarimb on the source lines and advances the progressive in
    ''' TABHHDIBE; other values leave both untouched. TipoBF is placed inside IN (...) as is, so it
    ''' must already be a SQL list of values.
    ''' </summary>
    Public Overridable Function InserDatiTTHH0(ByVal lIITTstdb As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal TipoBF As String, ByVal datini As String, ByVal datfin As String, ByVal SommaDamigiane As Boolean) As Boolean
        Dim strSQL As String
        Dim dt As New DataTable
        Dim i As Integer = 0
        Dim y As Integer = 0
        Dim bRigheInserite As Boolean = False
        Dim sSQL3 As String = ""
        Dim ds As New DataSet
        Dim nSTDB As Integer = 0
        Dim blnRecord As Boolean = False


        Try

            'ricordarsi che la capacità in carico e il calo andranno recuperate sempre

            ReDim ArrayMovimenti(0)

            ' ArrayMovimenti has just been reset to the empty slot 0. The query takes 'U' lines
            ' whose mm_hhstarimb is 'N' and joins each to its originating line MOVMG1 through the
            ' mm_pr* fields to get codartCar and lottoCar. The inner join drops any line with no
            ' originating line.
            strSQL = "SELECT testmag.tm_tipobf, testmag.tm_tipork, testmag.tm_anno, testmag.tm_serie, testmag.tm_numdoc, testmag.tm_datdoc, movmag.mm_codart, movmag.mm_riga, movmag.mm_hhstarimb, movmag.mm_hhcapacita, movmag.mm_lotto, movmag.mm_quant, movmag.mm_hhcalo, movmag.mm_hhvasca, artico.ar_hhstarimb, artico.ar_hhtipoart, artico.ar_hhcodcols, artico.ar_hhcodviti, movmag.mm_note, movmag.mm_descr, movmag.mm_desint, MOVMG1.mm_codart AS codartCar, MOVMG1.mm_lotto AS lottoCar, movmag.mm_codcfam"
            strSQL &= " FROM testmag"
            strSQL &= " INNER JOIN movmag ON (testmag.codditt = movmag.codditt AND testmag.tm_tipork = movmag.mm_tipork AND testmag.tm_serie = movmag.mm_serie AND testmag.tm_anno = movmag.mm_anno AND testmag.tm_numdoc = movmag.mm_numdoc)"
            strSQL &= " INNER JOIN movmag AS MOVMG1 ON (movmag.codditt = MOVMG1.codditt AND movmag.mm_prtipo = MOVMG1.mm_tipork AND movmag.mm_prserie = MOVMG1.mm_serie AND movmag.mm_pranno = MOVMG1.mm_anno AND movmag.mm_prnum = MOVMG1.mm_numdoc AND movmag.mm_prriga = MOVMG1.mm_riga)"
            strSQL &= " INNER JOIN artico ON (artico.codditt = movmag.codditt AND artico.ar_codart = movmag.mm_codart)"


            strSQL &= " WHERE testmag.codditt = " & CStrSQL(strDitta)
            strSQL &= " AND testmag.tm_tipobf IN (" & TipoBF & ")"
            strSQL &= " AND testmag.tm_tipork = 'U'"
            strSQL &= " AND movmag.mm_hhstarimb = 'N'"
            ' An article qualifies when ar_hhstarimb is 'S' with type 'S', or when its type is 'C'
            ' whatever ar_hhstarimb holds.
            strSQL &= " AND ((artico.ar_hhstarimb = 'S' AND artico.ar_hhtipoart = 'S') OR artico.ar_hhtipoart = 'C')"
            ' BETWEEN includes both datini and datfin.
            strSQL &= " AND testmag.tm_datdoc BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            ' Ordering by date and number keeps each document's lines adjacent, which the backward
            ' merge search in both folding methods needs.
            strSQL &= " ORDER BY testmag.tm_datdoc, testmag.tm_numdoc"

            dt = OpenRecordset(strSQL)

            If dt.Rows.Count > 0 Then
                ' The lines in dt are kept after folding, because the definitive update below
                ' flags every one of them.
                For Each r As DataRow In dt.Rows
                    blnRecord = True

                    ' Inserimento DOCG
                    If NTSCInt(r("ar_hhcodviti")) = 0 Then
                        ' tm_datdoc is passed for both the document date and strDatareg.
                        InserimentoDOCG(strDitta, NTSCStr(r("tm_serie")), NTSCInt(r("tm_numdoc")), NTSCStr(r("tm_datdoc")), NTSCStr(r("tm_datdoc")), NTSCInt(r("ar_hhcodviti")), NTSCDec(r("mm_quant")), _
                            NTSCDec(r("mm_hhcalo")), NTSCDec(r("mm_hhcapacita")), NTSCInt(r("ar_hhcodcols")), NTSCInt(r("mm_lotto")), NTSCInt(r("mm_hhvasca")), NTSCStr(r("mm_note")) & "", _
                            NTSCStr(r("mm_codart")), NTSCStr(r("mm_descr")), NTSCStr(r("mm_desint")) & "", NTSCInt(r("lottoCar")), NTSCStr(r("codartCar")))

                    Else

                        'chiamo il sub di inserimento
                        'Modifica per gruppo damigiane
                        If SommaDamigiane = True Then
                            ' With SommaDamigiane, a line of family "99" is booked under the
                            ' column whose capacity is 100, passed as dCapacita, and counted by
                            ' its own mm_hhcapacita, passed as dCap2. Other lines pass dCap2 0, so
                            ' their own capacity both picks and divides.
                            If NTSCStr(r("mm_codcfam")) = "99" Then
                                Inserimento(strDitta, NTSCStr(r("tm_serie")), NTSCInt(r("tm_numdoc")), NTSCStr(r("tm_datdoc")), NTSCStr(r("tm_datdoc")), NTSCInt(r("ar_hhcodviti")), NTSCDec(r("mm_quant")), _
                                        NTSCDec(r("mm_hhcalo")), 100, NTSCInt(r("ar_hhcodcols")), NTSCInt(r("mm_lotto")), NTSCInt(r("mm_hhvasca")), NTSCStr(r("mm_note")) & "", _
                                        NTSCStr(r("mm_codart")), NTSCStr(r("mm_descr")), NTSCStr(r("mm_desint")) & "", NTSCInt(r("lottoCar")), NTSCStr(r("codartCar")), NTSCDec(r("mm_hhcapacita")))
                            Else
                                Inserimento(strDitta, NTSCStr(r("tm_serie")), NTSCInt(r("tm_numdoc")), NTSCStr(r("tm_datdoc")), NTSCStr(r("tm_datdoc")), NTSCInt(r("ar_hhcodviti")), NTSCDec(r("mm_quant")), _
                                    NTSCDec(r("mm_hhcalo")), NTSCDec(r("mm_hhcapacita")), NTSCInt(r("ar_hhcodcols")), NTSCInt(r("mm_lotto")), NTSCInt(r("mm_hhvasca")), NTSCStr(r("mm_note")) & "", _
                                    NTSCStr(r("mm_codart")), NTSCStr(r("mm_descr")), NTSCStr(r("mm_desint")) & "", NTSCInt(r("lottoCar")), NTSCStr(r("codartCar")), 0)
                            End If
                        Else
                            Inserimento(strDitta, NTSCStr(r("tm_serie")), NTSCInt(r("tm_numdoc")), NTSCStr(r("tm_datdoc")), NTSCStr(r("tm_datdoc")), NTSCInt(r("ar_hhcodviti")), NTSCDec(r("mm_quant")), _
                                NTSCDec(r("mm_hhcalo")), NTSCDec(r("mm_hhcapacita")), NTSCInt(r("ar_hhcodcols")), NTSCInt(r("mm_lotto")), NTSCInt(r("mm_hhvasca")), NTSCStr(r("mm_note")) & "", _
                                NTSCStr(r("mm_codart")), NTSCStr(r("mm_descr")), NTSCStr(r("mm_desint")) & "", NTSCInt(r("lottoCar")), NTSCStr(r("codartCar")), 0)
                        End If
                    End If

                Next
            End If

            ' Reads the last used progressive from the TABHHDIBE row with tb_coddibe = 1. If that
            ' row is missing or not unique, numbering starts from 0.
            LeggiTabellaSemplice(strDitta, "TABHHDIBE", ds, False, "tb_coddibe = 1")
            If ds.Tables("TABHHDIBE").Rows.Count = 1 Then
                nSTDB = NTSCInt(ds.Tables("TABHHDIBE").Rows(0).Item("tb_progregimb"))
            End If

            ' Slot 0 is skipped. Example: a stored progressive of 120 and three entries give
            ' tt_progr 121, 122 and 123, and a definitive run then stores 123.
            For i = 1 To UBound(ArrayMovimenti)
                With ArrayMovimenti(i)
                    nSTDB += 1
                    ' Column order in this list must stay aligned with the order of the appended
                    ' values below.
                    strSQL = "INSERT INTO TTHHSTMI (codditt, instid, tt_progr, tt_codviti, tt_datadoc, tt_datpart, tt_numdoc, tt_serie, tt_codcolore, tt_prel, tt_imbot, tt_calo, tt_lotto, tt_vasca, tt_c1, tt_c2, tt_c3, tt_c4, tt_c5, tt_c6, tt_c7, tt_c8, tt_c9, tt_c10, tt_note, tt_deslotto, tt_alflotto, tt_lottox, tt_dtpreplotto, tt_dtscadlotto, tt_notelotto, tt_codart, tt_desart, tt_desint, tt_lottoCar, tt_deslottocar, tt_lottoxcar)"
                    strSQL &= " VALUES (" & CStrSQL(strDitta)
                    strSQL &= ", " & lIITTstdb
                    strSQL &= "," & nSTDB
                    strSQL &= "," & .nCodvitigno
                    strSQL &= "," & CDataSQL(.strDatadoc)
                    strSQL &= "," & CDataSQL(.strDatareg)
                    strSQL &= "," & .lNumdoc
                    strSQL &= ", " & CStrSQL(.strSerie)
                    strSQL &= ", " & .nCodcolore
                    strSQL &= ", " & CDblSQL(.dPrel)
                    strSQL &= ", " & CDblSQL(.dImbot)
                    strSQL &= ", " & CDblSQL(.dCalo)
                    strSQL &= ", " & .lLotto
                    strSQL &= ", " & .lVasca
                    strSQL &= ", " & CDblSQL(.lLitric1)
                    strSQL &= ", " & CDblSQL(.lLitric2)
                    strSQL &= ", " & CDblSQL(.lLitric3)
                    strSQL &= ", " & CDblSQL(.lLitric4)
                    strSQL &= ", " & CDblSQL(.lLitric5)
                    strSQL &= ", " & CDblSQL(.lLitric6)
                    strSQL &= ", " & CDblSQL(.lLitric7)
                    strSQL &= ", " & CDblSQL(.lLitric8)
                    strSQL &= ", " & CDblSQL(.lLitric9)
                    strSQL &= ", " & CDblSQL(.lLitric10)
                    ' The note is cut to 200 characters. strNote is never Nothing here, because
                    ' both folding methods receive it with "" appended.
                    If .strNote.ToString.Length > 200 Then
                        strSQL &= ", " & CStrSQL(.strNote.Substring(0, 200))
                    Else
                        strSQL &= ", " & CStrSQL(.strNote)
                    End If
                    strSQL &= ", " & CStrSQL(.strDesLotto)
                    strSQL &= ", " & CStrSQL(.strAlfLotto)
                    strSQL &= ", " & CStrSQL(.strLottoX)
                    ' Lot dates that hold a single space pass through NTSCDate before CDataSQL.
                    strSQL &= ", " & CDataSQL(NTSCDate(.strDtPrepLotto))
                    strSQL &= ", " & CDataSQL(NTSCDate(.strDtScadLotto))
                    strSQL &= ", " & CStrSQL(.strNoteLotto)
                    strSQL &= ", " & CStrSQL(.strCodart)
                    strSQL &= ", " & CStrSQL(.strDesart)
                    strSQL &= ", " & CStrSQL(.strDesint)
                    strSQL &= ", " & .lLottoCar
                    strSQL &= ", " & CStrSQL(.strDesLottoCar)
                    strSQL &= ", " & CStrSQL(.strLottoXCar)
                    strSQL &= ")"
                    Execute(strSQL)
                End With
            Next

            'aggiornamento del record nei movimenti se stampa definitiva
            If TipoStampa = "DEF" Then
                ' Source rows are flagged only after every print row has been inserted.
                ' Nothing in this method resets the flags if a later step throws.
                For Each r As DataRow In dt.Rows
                    ' Each source line is matched by year, series, number, article and row, with
                    ' tipork fixed to 'U' as in the query. Several lines folded into one entry are
                    ' each flagged.
                    strSQL = "UPDATE movmag SET mm_hhstarimb='S'" & _
                             " WHERE codditt = " & CStrSQL(strDitta) & _
                             " AND mm_tipork='U'" & _
                             " AND mm_anno=" & CStrSQL(r("tm_anno")) & _
                             " AND mm_serie=" & CStrSQL(r("tm_serie")) & _
                             " AND mm_numdoc=" & NTSCInt(r("tm_numdoc")) & _
                             " AND mm_codart=" & CStrSQL(r("mm_codart")) & _
                             " AND mm_riga= " & NTSCInt(r("mm_riga"))
                    Execute(strSQL)
                Next
            End If

            ' After the For loop, i equals UBound + 1, so i > 1 exactly when ArrayMovimenti held
            ' an entry beyond slot 0. An empty period leaves i at 1, and the function returns
            ' False.
            If i > 1 Then bRigheInserite = True

            'aggiornamento del record di tabhhdibe
            If TipoStampa = "DEF" Then
                ' Stores the final progressive and datfin. This runs even when nothing was
                ' written, which moves tb_progdataimb forward while the progressive stays the
                ' same.
                strSQL = "UPDATE TABHHDIBE SET tb_progregimb=" & nSTDB & ", tb_progdataimb=" & CDataSQL(datfin) & " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"
                Execute(strSQL)
            End If

            Return bRigheInserite

        Catch err As Exception
            ' strSQL holds the last statement built, so the error reports that statement, even
            ' when the failure came from a step that built no SQL.
            Throw New NTSException(GestError(err, Me, strSQL, oApp.InfoError))
        End Try


    End Function

    ''' <summary>
    ''' Returns the first row's NomeCampo value as text, or "0" when no row matches or the value is
    ''' NULL. All three arguments are spliced into the SQL text, and with several matching rows the
    ''' first one returned is used, since there is no ORDER BY.
    ''' </summary>
    Public Overridable Function GetCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String) As String
        Dim sSQLGetCampoTabella As String = ""
        Dim dtGetCampoTabella As New DataTable
        Dim DbSqlConnGetCampoTabella As System.Data.Common.DbConnection = Nothing
        Dim v As String = "0"

        Try
            DbSqlConnGetCampoTabella = ApriDB()
            ' A fresh connection with its own transaction wraps the single read. ChiudiTrans ends
            ' it and the connection is closed before returning.
            ApriTrans(DbSqlConnGetCampoTabella)

            'Esempio di chiamata: GetCampoTabella("PCCDES", "Descrizione", "CodPC='" & tbPCCdes.Text & "'")

            sSQLGetCampoTabella = "SELECT " & NomeCampo & " as ValoreCampo from " & NomeTabella & " where " & ClausolaWhere
            dtGetCampoTabella = OpenRecordset(sSQLGetCampoTabella)

            If dtGetCampoTabella.Rows.Count > 0 Then
                If (Not IsDBNull(dtGetCampoTabella.Rows(0).Item("ValoreCampo"))) Then
                    v = dtGetCampoTabella.Rows(0).Item("ValoreCampo").ToString
                End If
            End If

            dtGetCampoTabella.Clear()

            ChiudiTrans()
            DbSqlConnGetCampoTabella.Close()

            Return v
        Catch ex As Exception
            ' On failure, the transaction is cancelled only if still open, and the connection is
            ' closed before the error is rethrown with the query text.
            If Me.IsInTrans Then AnnullaTrans()
            If DbSqlConnGetCampoTabella IsNot Nothing Then DbSqlConnGetCampoTabella.Close()
            Throw New NTSException(GestError(ex, Me, sSQLGetCampoTabella, oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Sets mm_hhstarimb back to 'N' on every company line whose document date is on or after
    ''' DataSblocco, for any document type, so the next InserDatiTTHH0 reads those lines again. The
    ''' progressive and date in TABHHDIBE stay as they are.
    ''' </summary>
    Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As DateTime) As Boolean
        Dim bRetVal As Boolean = False
        Dim nValore As Integer = 0
        Dim strSQL As String = ""

        Try

            strSQL = ""

            ' UPDATE with FROM and a join is SQL Server syntax; testmag is joined only to reach
            ' tm_datdoc.
            strSQL = "UPDATE movmag"
            strSQL &= " SET mm_hhstarimb = 'N'"
            strSQL &= " FROM movmag"
            strSQL &= " INNER JOIN testmag ON testmag.codditt = movmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            strSQL &= String.Format(" WHERE movmag.codditt = {0} AND mm_hhstarimb = 'S' AND tm_datdoc >= {1}", CStrSQL(strDitta), CDataSQL(DataSblocco))
            nValore = Execute(strSQL)
            ' Execute returning -1 is treated as failure; any other count, zero included, leads to
            ' True. The NTSException thrown here is caught below and wrapped again with an empty
            ' statement text.
            If nValore = -1 Then Throw New NTSException(oApp.Tr(Me, 1277912213696871213, "Si è verificato un errore in fase aggiornamento movimenti"))

            bRetVal = True
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try

        Return bRetVal
    End Function

End Class

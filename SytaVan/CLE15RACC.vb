' Handles excise records for collection centres through the data-layer object oCld, which Init
' binds. The edit validators check centre, contributor and article codes against database tables
' and return a description or a translated error. LeggiProgressiviCauzione loads the progressive
' number, balances, guarantees and deposit into public fields, and CreazioneMovimenti starts from
' those values. For each document and each release in a date range, CreazioneMovimenti groups line
' quantities by rate in ArrayAliquota via Inserimento and writes one row per rate. In definitive
' mode it also moves the balances and saves progressives; otherwise rows are written with the "S"
' flag.
Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD

Public Class CLE15RACC
    Inherits CLE__BASE
    '
    ' *******************************************************************
    ' CLASSE ENTITY GESTIONE ACCISE
    ' *******************************************************************
    '
    '=================================================================
    '= DICHIARAZIONI DI VARIABILI INTERNE
    '=================================================================
    '
    ' Costanti connesse a Moduli di installazione
    Private Moduli_P As Integer = 512
    ''' <summary>
    ''' These constants are returned unchanged by the read-only Moduli properties below; only
    ''' Moduli_P is nonzero.
    ''' </summary>
    Private ModuliExt_P As Integer = &H0
    Private ModuliSup_P As Integer = &H0
    Private ModuliSupExt_P As Integer = &H0
    Private ModuliPtn_P As Integer = &H0
    Private ModuliPtnExt_P As Integer = &H0
    '
    '=================================================================
    '= DEFINIZIONE DELLE PROPERTIES
    '=================================================================
    '
    Public oCld As CLD15RACC
    ''' <summary>
    ''' Passed through to EseguiElaborazione by CreazioneTabellaRiepilogo and never assigned in this
    ''' class, so callers must set it first.
    ''' </summary>
    Public lIITT As Integer
    ''' <summary>
    ''' Starting progressive for CreazioneMovimenti; it stays zero until LeggiProgressiviCauzione
    ''' reads a single matching row.
    ''' </summary>
    Public lProg As Integer = 0
    ''' <summary>
    ''' Running balance: definitive document rows lower it and definitive release rows raise it.
    ''' </summary>
    Public dSaldo As Decimal = 0
    Public dSaldoPrecC As Decimal = 0
    ''' <summary>
    ''' Increased by the amount of every definitive row, for both documents and releases, then saved
    ''' by AggiornaProgressivi.
    ''' </summary>
    Public dsaldoPrecS As Decimal = 0
    Public strGaranzia1 As String = ""
    Public strGaranzia2 As String = ""
    Public strGaranzia3 As String = ""
    Public dCauzione As Decimal = 0

    Public ReadOnly Property Moduli() As Integer
        Get
            Moduli = Moduli_P
        End Get
    End Property
    Public ReadOnly Property ModuliExt() As Integer
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliSup() As Integer
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' One accumulator slot holding a rate (dAliquota) and the quantity summed for that rate
    ''' (dHlitri).
    ''' </summary>
    Private Structure StrutturaAliquota
        Dim dAliquota As Decimal
        Dim dHlitri As Decimal
    End Structure

    ''' <summary>
    ''' Stays Nothing until CreazioneMovimenti ReDims it, so calling Inserimento earlier raises an
    ''' error on the first index.
    ''' </summary>
    Private ArrayAliquota() As StrutturaAliquota

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        ' Only the default data-layer name is replaced, so a name already set by a derived class
        ' is kept.
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15RACC"
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
        ' Option Strict Off allows this implicit narrowing of ocldBase; a different runtime type
        ' would raise a cast error here.
        oCld = ocldBase
        oCld.Init(oApp)
        ' Returns True whatever the base Init produced.
        Return True
    End Function

    Public Overridable Function edCentro_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
        ' *******************************************************
        ' Valida il codice centro raccolta
        '
        ' Parameters:
        '   Cod codice da validare
        '   Ritorna descrizione
        '   Ritorna Errore di validazione
        '========================================================
        Try
            ' A zero code counts as "no centre" and passes with an empty description, without a
            ' database lookup.
            If nCod = 0 Then
                strDescr = ""
                Return True
            Else
                ' Looks the code up in TABHHRA for the current company; on success ValCodiceDb
                ' fills strDescr by reference.
                If oCld.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABHHRA", "N", strDescr, Nothing, "", "", "") = False Then
                    strErr = oApp.Tr(Me, 128846877415886000, "Codice centro raccolta non corretto")
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            ' GestErrorCallThrow decides between rethrowing the wrapped error and raising it as a
            ' remote event while returning False.
            If GestErrorCallThrow() Then
                ' re-invio errore al chiamante
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
                Return False
            End If
        End Try
        ' FINE VALIDAZIONE
    End Function
    Public Overridable Function edConto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
        ' *******************************************************
        ' Valida il codice conferente
        '
        ' Parameters:
        '   Cod codice da validare
        '   Ritorna descrizione
        '   Ritorna Errore di validazione
        '========================================================
        Try
            ' Zero means "no contributor" and is accepted without a lookup; other codes are
            ' checked against ANAGRAF.
            If nCod = 0 Then
                strDescr = ""
                Return True
            Else
                If oCld.ValCodiceDb(nCod.ToString, strDittaCorrente, "ANAGRAF", "N", strDescr, Nothing, "", "", "") = False Then
                    strErr = oApp.Tr(Me, 128846877415886048, "Codice conferente non corretto")
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                ' re-invio errore al chiamante
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
                Return False
            End If
        End Try
        ' FINE VALIDAZIONE
    End Function

    Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean
        ' *******************************************************
        ' Valida il codice articolo
        '
        ' Parameters:
        '   Cod codice da validare
        '   Ritorna descrizione
        '   Ritorna Errore di validazione
        '========================================================
        Try
            ' Blank or whitespace-only codes pass; a Nothing code makes Trim throw, and that error
            ' goes to the Catch handler.
            If sCod.Trim = "" Then
                strDescr = ""
                Return True
            Else
                If oCld.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, Nothing, "", "", "") = False Then
                    strErr = oApp.Tr(Me, 128846877415886000, "Codice articolo non corretto")
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                ' re-invio errore al chiamante
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
                Return False
            End If
        End Try
        ' FINE VALIDAZIONE
    End Function

    Public Overridable Sub CreazioneTabellaRiepilogo(ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String)
        ' Passes the filters and lIITT to the data layer; this method keeps no state of its own.
        oCld.EseguiElaborazione(lIITT, strDittaCorrente, TipoStampa, Anno, ContoDa, ContoA, Qualita)
    End Sub
    Public Overridable Sub LeggiProgressiviCauzione()
        Dim cursore As DataTable = Nothing

        oCld.LeggiProgressiviCauzione(strDittaCorrente, cursore)

        ' Exactly one row is required; no table, zero rows or several rows all reset the fields
        ' below to their defaults.
        If Not IsNothing(cursore) AndAlso cursore.Rows.Count = 1 Then
            lProg = NTSCInt(cursore.Rows(0).Item("tb_progacc"))
            dSaldo = NTSCDec(cursore.Rows(0).Item("tb_saldo"))
            dSaldoPrecC = NTSCDec(cursore.Rows(0).Item("tb_saldoprecc"))
            dsaldoPrecS = NTSCDec(cursore.Rows(0).Item("tb_saldoprecs"))
            strGaranzia1 = NTSCStr(cursore.Rows(0).Item("tb_garanzia1"))
            strGaranzia2 = NTSCStr(cursore.Rows(0).Item("tb_garanzia2"))
            strGaranzia3 = NTSCStr(cursore.Rows(0).Item("tb_garanzia3"))
            dCauzione = NTSCDec(cursore.Rows(0).Item("tb_cauzione"))
        Else
            lProg = 0
            dSaldo = 0
            dSaldoPrecC = 0
            dsaldoPrecS = 0
            strGaranzia1 = ""
            strGaranzia2 = ""
            strGaranzia3 = ""
            dCauzione = 0
        End If

    End Sub
    ''' <summary>
    ''' Adds a quantity to the slot for its rate, or appends a new slot. For example, from {0,0}:
    ''' (22,5) fills slot 0 as {22,5}; (22,3) makes it {22,8}; (10,2) grows the array to
    ''' {22,8},{10,2}.
    ''' </summary>
    Public Overridable Sub Inserimento(ByVal dAliquota As Decimal, ByVal dHlitri As Decimal)
        Dim k As Integer
        Dim bNuovo As Boolean
        Dim lRet As Integer
        ' An empty quantity in slot 0 means nothing has been stored since the reset, so the first
        ' rate takes that slot directly.
        If ArrayAliquota(0).dHlitri = 0 Then
            bNuovo = False
            ArrayAliquota(0).dAliquota = dAliquota
            ArrayAliquota(0).dHlitri = dHlitri
        Else
            bNuovo = True
            ' Scans every slot; a matching rate adds to the existing quantity, so each rate stays
            ' in one slot.
            For k = 0 To UBound(ArrayAliquota)
                If ArrayAliquota(k).dAliquota = dAliquota Then
                    ArrayAliquota(k).dHlitri = ArrayAliquota(k).dHlitri + dHlitri
                    bNuovo = False
                End If
            Next
        End If
        If bNuovo = True Then
            ' ReDim Preserve grows the array by one slot and keeps the earlier slots.
            lRet = UBound(ArrayAliquota) + 1
            ReDim Preserve ArrayAliquota(lRet)
            ArrayAliquota(lRet).dAliquota = dAliquota
            ArrayAliquota(lRet).dHlitri = dHlitri
        End If
    End Sub
    Public Overridable Function CreazioneMovimenti(ByVal DataInizo As Date, ByVal DataFine As Date, ByVal Definitiva As Boolean) As Boolean

        Dim bRet As Boolean = True
        Dim bInserito As Boolean = False
        Dim nRet As Decimal
        Dim dHlitri As Decimal
        Dim k1 As Integer
        Dim lTmp As Decimal
        Dim lStato As String
        Dim lResponsabile As String
        Dim lMateria As String
        Try
            ' Runs before any reading, so the documents and releases read below already reflect
            ' this update.
            oCld.PrimoAggiornamento(strDittaCorrente)

            ' The opening balance is kept so AggiornaProgressivi receives it, and the original
            ' progressive is kept for RinumeraAccise after dSaldo and the counter change.
            Dim lSaldoTmp As Decimal = dSaldo
            Dim lProgressivoOriginale As Integer = lProg
            Dim lProgressivoDefinitivo As Integer = lProg
            Dim dttDocumenti As DataTable = Nothing
            oCld.LeggiDocumenti(strDittaCorrente, DataInizo, DataFine, dttDocumenti)
            If Not IsNothing(dttDocumenti) AndAlso dttDocumenti.Rows.Count > 0 Then
                For Each documento As DataRow In dttDocumenti.Rows

                    Dim dttRighe As DataTable = Nothing
                    oCld.LeggiMovimenti(strDittaCorrente, NTSCStr(documento.Item("tm_tipork")), NTSCInt(documento.Item("tm_anno")), NTSCStr(documento.Item("tm_serie")), NTSCInt(documento.Item("tm_numdoc")), dttRighe)
                    ' Resetting to one empty slot per document stops rates from carrying over
                    ' between documents, and keeps Inserimento's slot-0 test valid.
                    ReDim ArrayAliquota(0)
                    ArrayAliquota(0).dAliquota = 0
                    ArrayAliquota(0).dHlitri = 0
                    lMateria = ""
                    lResponsabile = ""
                    ' CercaStato returns the state used for the rate lookup and fills lMateria by
                    ' reference for the rows written below.
                    lStato = oCld.CercaStato(strDittaCorrente, NTSCInt(documento.Item("tm_conto")), NTSCInt(documento.Item("tm_coddest2")), lMateria)
                    For Each movimento As DataRow In dttRighe.Rows
                        dHlitri = 0
                        ' CercaAliquota returns the rate, or -1 when none applies, and fills
                        ' dHlitri and lResponsabile by reference; the last line's lResponsabile is
                        ' the one written.
                        nRet = oCld.CercaAliquota(strDittaCorrente, lStato, NTSCStr(movimento.Item("mm_codart")), NTSCDate(documento.Item("tm_datdoc")), dHlitri, lResponsabile)
                        If nRet <> -1 Then
                            ' Quantity times dHlitri over 100; for example dHlitri 12 and quantity
                            ' 50 give 6. Zero results are not accumulated.
                            lTmp = (dHlitri * NTSCDec(movimento.Item("mm_quant"))) / 100
                            If lTmp <> 0 Then
                                Inserimento(nRet, lTmp)
                            End If
                        End If
                    Next
                    ' Documents whose slot 0 is still empty (no line produced a rate with a
                    ' nonzero amount) write no rows and do not advance the progressive.
                    If ArrayAliquota(0).dHlitri <> 0 Then
                        For k1 = 0 To UBound(ArrayAliquota)
                            ' The counter goes up once per rate row and is shared by documents and
                            ' releases, so the numbers run on across both loops.
                            lProgressivoDefinitivo = lProgressivoDefinitivo + 1
                            If Definitiva = True Then
                                ' The row amount is quantity times rate over 10; for example 6 at
                                ' rate 22 gives 13.2, which is taken from dSaldo and added to
                                ' dsaldoPrecS.
                                dSaldo = dSaldo - ((ArrayAliquota(k1).dHlitri * ArrayAliquota(k1).dAliquota) / 10)
                                dsaldoPrecS = dsaldoPrecS + ((ArrayAliquota(k1).dHlitri * ArrayAliquota(k1).dAliquota) / 10)
                            End If
                            If Definitiva = True Then
                                ' The flag is "N" for definitive rows and "S" otherwise; the last
                                ' argument False marks rows built from documents.
                                oCld.Inserimento(strDittaCorrente, documento, lMateria, lResponsabile, ArrayAliquota(k1).dHlitri, ArrayAliquota(k1).dAliquota, "N", lProgressivoDefinitivo, False)
                            Else
                                oCld.Inserimento(strDittaCorrente, documento, lMateria, lResponsabile, ArrayAliquota(k1).dHlitri, ArrayAliquota(k1).dAliquota, "S", lProgressivoDefinitivo, False)
                            End If
                            bInserito = True
                        Next k1
                    End If
                Next documento
            End If
            Dim dttLiberazioni As DataTable = Nothing
            oCld.LeggiLiberazioni(strDittaCorrente, DataInizo, DataFine, dttLiberazioni)
            If Not IsNothing(dttLiberazioni) AndAlso dttLiberazioni.Rows.Count > 0 Then
                For Each riga_accise As DataRow In dttLiberazioni.Rows
                    Dim dttRighe As DataTable = Nothing
                    oCld.LeggiMovimenti(strDittaCorrente, NTSCStr(riga_accise.Item("tm_tipork")), NTSCInt(riga_accise.Item("tm_anno")), NTSCStr(riga_accise.Item("tm_serie")), NTSCInt(riga_accise.Item("tm_numdoc")), dttRighe)
                    ReDim ArrayAliquota(0)
                    ArrayAliquota(0).dAliquota = 0
                    ArrayAliquota(0).dHlitri = 0
                    lMateria = ""
                    lResponsabile = ""
                    lStato = oCld.CercaStato(strDittaCorrente, NTSCInt(riga_accise.Item("tm_conto")), NTSCInt(riga_accise.Item("tm_coddest2")), lMateria)
                    For Each movimento As DataRow In dttRighe.Rows
                        dHlitri = 0
                        nRet = oCld.CercaAliquota(strDittaCorrente, lStato, NTSCStr(movimento.Item("mm_codart")), NTSCDate(riga_accise.Item("tm_datdoc")), dHlitri, lResponsabile)
                        If nRet <> -1 Then
                            lTmp = (dHlitri * NTSCDec(movimento.Item("mm_quant"))) / 100
                            If lTmp <> 0 Then
                                Inserimento(nRet, lTmp)
                            End If
                        End If
                    Next
                    ' This loop has no slot-0 check, so a release with no matching lines still
                    ' writes one row with zero quantity and rate.
                    For k1 = 0 To UBound(ArrayAliquota)
                        lProgressivoDefinitivo = lProgressivoDefinitivo + 1
                        If Definitiva = True Then
                            ' Release rows add to dSaldo, the reverse of document rows, while
                            ' dsaldoPrecS grows by the same amount in both cases.
                            dSaldo = dSaldo + ((ArrayAliquota(k1).dHlitri * ArrayAliquota(k1).dAliquota) / 10)
                            dsaldoPrecS = dsaldoPrecS + ((ArrayAliquota(k1).dHlitri * ArrayAliquota(k1).dAliquota) / 10)
                        End If
                        If Definitiva = True Then
                            ' The last argument True marks rows built from releases.
                            oCld.Inserimento(strDittaCorrente, riga_accise, lMateria, lResponsabile, ArrayAliquota(k1).dHlitri, ArrayAliquota(k1).dAliquota, "N", lProgressivoDefinitivo, True)
                        Else
                            oCld.Inserimento(strDittaCorrente, riga_accise, lMateria, lResponsabile, ArrayAliquota(k1).dHlitri, ArrayAliquota(k1).dAliquota, "S", lProgressivoDefinitivo, True)
                        End If
                        bInserito = True
                    Next k1
                    If Definitiva = True Then
                        ' In definitive mode each release's tb_codhhdaa record is updated as soon
                        ' as its rows are written.
                        oCld.AggiornaAccisa(strDittaCorrente, NTSCStr(riga_accise.Item("tb_codhhdaa")))
                    End If
                Next
                If Definitiva = True Then
                    ' After all releases are handled, the whole date range of releases is updated
                    ' in one call.
                    oCld.AggiornaLiberazioni(strDittaCorrente, DataInizo, DataFine)
                End If

            End If
            If Definitiva = True And bInserito = True Then
                ' Progressives and balances are saved only for a definitive run that wrote at
                ' least one row, and the opening balance goes with them.
                oCld.AggiornaProgressivi(strDittaCorrente, DataInizo, DataFine, lProgressivoDefinitivo, dSaldo, dSaldoPrecC, dsaldoPrecS, lSaldoTmp)
            End If
            ' Runs in both modes and starts from the progressive captured before this run.
            oCld.RinumeraAccise(strDittaCorrente, lProgressivoOriginale)
            ' True only if at least one row was written; a run with no rows returns False even
            ' without an error.
            bRet = bInserito
        Catch ex As Exception
            If GestErrorCallThrow() Then
                ' re-invio errore al chiamante
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
                bRet = False
            End If
        End Try
        Return bRet
    End Function

End Class

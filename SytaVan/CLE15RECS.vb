''' <summary>
''' Wraps the CLD15RECS data object: it checks warehouse and register codes, reads a register's last
''' progressive date and row, runs the processing and handles restore points. Init must run first,
''' because it is what binds oCldRecs, which every other method uses. The validation and read
''' methods put the outcome in ByRef arguments and report bad codes through ThrowRemoteEvent.
''' EseguiElaborazione reads a company setting and passes it to the data object with the filters,
''' then logs each row returned in the obsolete table. Every public method catches exceptions, hands
''' them to GestErr and returns False instead of throwing.
''' </summary>
Public Class CLE15RECS
    Inherits CLE__BASE

    ' Variabili connesse al Database
    Public oCldRecs As CLD15RECS
    ''' <summary>
    ''' Passed as the first argument on each EseguiElaborazione run; nothing in this class assigns
    ''' it.
    ''' </summary>
    Public lIITTrecs As Integer = 0
    ''' <summary>
    ''' Defaults to "N" and is overwritten from the company setting at the start of every
    ''' EseguiElaborazione run.
    ''' </summary>
    Public strTipoStampaMAF As String = "N"

#Region " PROPERTY PUBBLICHE "

    ''' <summary>
    ''' Fixed values: this backing field and the ones below are set only here and have no setters.
    ''' </summary>
    Dim Moduli_P As Int32 = 548
    Public ReadOnly Property Moduli() As Int32
        Get
            Return Moduli_P
        End Get
    End Property

    Dim ModuliExt_P As Int32 = 4096
    Public ReadOnly Property ModuliExt() As Int32
        Get
            Return ModuliExt_P
        End Get
    End Property


    Dim ModuliSup_P As Int32 = 0
    Public ReadOnly Property ModuliSup() As Int32
        Get
            Return ModuliSup_P
        End Get
    End Property

    Dim ModuliSupExt_P As Int32 = 0
    Public ReadOnly Property ModuliSupExt() As Int32
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Dim ModuliPtn_P As Int32 = 0
    Public ReadOnly Property ModuliPtn() As Int32
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Dim ModuliPtnExt_P As Int32 = 0
    Public ReadOnly Property ModuliPtnExt() As Int32
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

#End Region

#Region " METODI PUBBLICI "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Init della classe
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, _
                                  ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean
        ' Has to happen before MyBase.Init, since that call fills ocldBase, which is then cast
        ' with CType; an object of another type would raise InvalidCastException there.
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15RECS"
        ' The filler arguments from the caller are ignored and fixed values are passed instead.
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
        oCldRecs = CType(ocldBase, CLD15RECS)
        oCldRecs.Init(oApp)
        Return True
    End Function

    ''' <summary>
    ''' A code of zero or less skips the lookup and returns True with an empty description; strDescr
    ''' is cleared first so a caller never keeps stale text.
    ''' </summary>
    Overridable Function edCodmaga_Validated(ByVal nCod As Integer, ByRef strDescr As String) As Boolean
        Dim ret As [Boolean] = True
        Try
            strDescr = ""
            If nCod > 0 Then

                If Not oCldRecs.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABMAGA", "N", strDescr) Then
                    ' An unknown code is reported as a remote event and the function returns False
                    ' rather than throwing.
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128866743976899816, "Codice magazzino |'" & nCod.ToString & "'| inesistente")))
                    ret = False
                End If
            End If

        Catch Exc As System.Exception
            CLN__STD.GestErr(Exc, Me)
            ret = False
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Same pattern as the warehouse check, but the register is looked up within warehouse nMaga;
    ''' nMaga itself is not range-checked.
    ''' </summary>
    Overridable Function edCodrmaf_Validated(ByVal nCod As Short, ByVal nMaga As Short, ByRef strDescr As String) As Boolean
        Dim ret As [Boolean] = True
        Try
            strDescr = ""
            If nCod > 0 Then
                If Not oCldRecs.LeggiRmaf(strDittaCorrente, nCod, nMaga, strDescr) Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128866743976899817, "Codice registro |'" & nCod.ToString & "'| inesistente")))
                    ret = False
                End If
            End If

        Catch Exc As System.Exception
            CLN__STD.GestErr(Exc, Me)
            ret = False
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' If either code is zero or less, it returns 01/01/1900 and row 0 with no message; an unknown
    ''' register returns the same defaults plus a message, yet still returns True.
    ''' </summary>
    Overridable Function VisDatiRmaf(ByVal nMaga As Short, ByVal nRegistro As Short, ByRef UltimaData As Date, ByRef UltimaRiga As Integer) As Boolean

        Dim dt As DataTable = Nothing
        Dim dtData As Date = Nothing
        Dim ret As Boolean = True

        Try
            If nRegistro > 0 AndAlso nMaga > 0 Then
                oCldRecs.GetDatiRmaf(strDittaCorrente, nRegistro, nMaga, dt)
                ' dt comes back through GetDatiRmaf; if it were left Nothing, the
                ' NullReferenceException is caught and the result is False.
                If dt.Rows.Count = 0 Then
                    UltimaData = CLN__STD.NTSCDate("01/01/1900")
                    UltimaRiga = 0
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128142072653353285, "Numero di registro inesistente.")))
                Else
                    ' Only the first row is used, even when more are returned.
                    UltimaData = CLN__STD.NTSCDate(dt.Rows(0).Item("tb_progdata"))
                    UltimaRiga = CLN__STD.NTSCInt(dt.Rows(0).Item("tb_progreg"))
                End If
            Else
                UltimaData = CLN__STD.NTSCDate("01/01/1900")
                UltimaRiga = 0
            End If
        Catch Exc As System.Exception
            CLN__STD.GestErr(Exc, Me)
            ret = False
        End Try
        Return ret

    End Function

    Public Function EseguiElaborazione(ByVal DataInizio As Date, ByVal DataFine As Date, ByVal nMagazzino As Short, ByVal nRegistro As Short, _
                                                        ByVal sOrdinamento As String, ByVal DaCodNum As Short, ByVal ACodNum As Short, ByVal DaCodAlf As String, ByVal ACodAlf As String, _
                                                        ByVal TipoStampa As String, ByVal NoteRegistro As String, _
                                                        ByVal StampaMovimentiPeriodo As Boolean, ByVal StampaRiepilogoFinale As Boolean, ByVal StampaTuttiSaldi As Boolean, _
                                                        ByVal StampaVitigniObsoleti As Boolean, ByVal ConsideraSaldiGiacenza As Boolean) As Boolean

        Dim Ret As [Boolean] = True
        Dim dtVitigniObsoleti As New DataTable
        Dim LogData As String = ""

        Try

            ' The setting is read again on each run, so a change takes effect without calling Init
            ' again.
            strTipoStampaMAF = oCldRecs.GetSettingBusDitt(strDittaCorrente, "BS15RECS", "Opzioni", ".", "StampaMAF_NoDiba_LottiXArt", "N", " ", "N")

            If oCldRecs.EseguiElaborazione(lIITTrecs, strDittaCorrente, DataInizio, DataFine, nMagazzino, nRegistro, _
                                       sOrdinamento, DaCodNum, ACodNum, DaCodAlf, ACodAlf, TipoStampa, _
                                       NoteRegistro, StampaMovimentiPeriodo, StampaRiepilogoFinale, _
                                       StampaTuttiSaldi, StampaVitigniObsoleti, ConsideraSaldiGiacenza, strTipoStampaMAF, dtVitigniObsoleti) Then

                ' Runs only after a successful run; each row of the table filled by the data layer
                ' becomes one log line holding its code and description.
                For Each riga As DataRow In dtVitigniObsoleti.Rows
                    LogData = "Vitigno obsoleto con movimenti: "
                    LogData &= CLN__STD.NTSCInt(riga.Item("tt_codviti")).ToString
                    LogData &= " - " & CLN__STD.NTSCStr(riga.Item("tb_deshhvi"))

                    LogWrite(LogData, True)
                Next
            Else
                ' A failed run returns False and writes nothing to the log.
                Ret = False
            End If

        Catch Exc As System.Exception
            CLN__STD.GestErr(Exc, Me)
            Ret = False
        End Try
        Return Ret
    End Function

    Overridable Function PuntiRipristino(ByVal nMagazzino As Short, ByVal nRegistro As Short, ByRef Elenco As System.Collections.Generic.Dictionary(Of Integer, String)) As Boolean

        Dim Ret As [Boolean] = True

        Try

            ' Elenco is filled by the data layer; this method only turns its result or an
            ' exception into True or False.
            If Not oCldRecs.PuntiRipristino(strDittaCorrente, nMagazzino, nRegistro, Elenco) Then
                Ret = False
            End If

        Catch Exc As System.Exception
            CLN__STD.GestErr(Exc, Me)
            Ret = False
        End Try
        Return Ret
    End Function

    Overridable Function RipristinaProgressivi(ByVal nMagazzino As Short, ByVal nRegistro As Short, ByVal PuntoRipristino As String) As Boolean
        Dim Ret As [Boolean] = True
        Dim dataRipristino As Date
        Dim rigaRipristino As Integer = 0

        Try

            ' The text is split on single spaces, with token 1 read as the date and token 4 as the
            ' row. For example, "a D b c N" gives D and N. A string with fewer than five tokens,
            ' or with doubled spaces that shift the positions, raises an exception or misreads the
            ' values; an exception is caught and returns False.
            Dim Parti() As String = PuntoRipristino.Split(" "c)
            dataRipristino = CLN__STD.NTSCDate(Parti(1))
            rigaRipristino = CLN__STD.NTSCInt(Parti(4))

            If Not oCldRecs.RipristinaProgressivi(strDittaCorrente, nMagazzino, nRegistro, dataRipristino, rigaRipristino) Then
                Ret = False
            End If

        Catch Exc As System.Exception
            CLN__STD.GestErr(Exc, Me)
            Ret = False
        End Try
        Return Ret
    End Function

#End Region

End Class

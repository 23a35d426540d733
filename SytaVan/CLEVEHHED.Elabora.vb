' Business-side entity for EDI traffic. Init builds the data-access object and creates the order
' entity CLEORGSOR, routing its events to GestisciEventiEntityGsor; Apri then hooks the column
' events of the shared table. Elabora sends an ORDINI tracciato to LetturaFileEDI and GeneraOrdine
' and passes every other tracciato to the data layer, then saves the file progressive that comes
' back. LeggiRegistro reads the per-customer options that feed Elabora, including that
' progressive, from the same RECENT key Elabora writes. Column edits pass through BeforeColUpdate
' and AfterColUpdate, which share strPrevCelValue to skip values that did not change.
Imports System.Windows.Forms
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD


Partial Public Class CLEVEHHED
    Inherits CLE__BASE

    ''' <summary>
    ''' Must run before the other members, since it sets oCldHhed and oCleGsor, which they all use.
    ''' It throws when the order entity can't be created and returns False when that entity's Init
    ''' or InitExt fails. It returns True only after both succeed.
    ''' </summary>
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, strTabella As String, bFiller1 As Boolean, strFiller1 As String, strFiller2 As String) As Boolean

        ' The data-layer name is swapped before MyBase.Init runs, so that call already sees
        ' BDVEHHED; the object it leaves in ocldBase is then taken as oCldHhed.
        If strNomeDal = "BD__BASE" Then
            strNomeDal = "BDVEHHED"
        End If

        ' The caller's flag and filler strings are not forwarded: the base gets False and two
        ' empty strings whatever was passed.
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
        oCldHhed = MyBase.ocldBase
        oCldHhed.Init(oApp)

        'classe gsor
        Dim msgErr As String = ""
        Dim objMetodo As Object = Nothing
        ' The entity is created at run time from the BEORGSOR library; on failure msgErr, framed
        ' by bars, becomes the text of the thrown exception.
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BEVEHHED", "BEORGSOR", objMetodo, msgErr) Then
            Throw New SytaVan.NTSException(oApp.Tr(Me, 128607611686875000, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & msgErr & "|"))
        Else
            oCleGsor = objMetodo
            ' The handler is attached before oCleGsor.Init, so messages the entity raises while
            ' initialising already reach GestisciEventiEntityGsor.
            AddHandler DirectCast(oCleGsor, CLE__BASN).RemoteEvent, AddressOf GestisciEventiEntityGsor
            If oCleGsor.Init(oApp, oScript, oCleComm) = False Then Return False
            If oCleGsor.InitExt = False Then Return False
            oCleGsor.ResetVar()
            oCleGsor.bModuloCRM = False
            oCleGsor.bIsCRMUser = False
            oCleGsor.strProgChiamante = "BNVEHHED"
        End If
        Return True

    End Function

    ''' <summary>
    ''' Records the company and hooks the change events of table strNomeTabella in dsShared, so
    ''' dsShared must already hold that table. Each call adds another pair of handlers and removes
    ''' none. On an exception GestErr runs and the function returns False, its default value.
    ''' </summary>
    Public Overrides Function Apri(strDitta As String, ByRef ds As DataSet) As Boolean

        Try
            strDittaCorrente = strDitta
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf BeforeColUpdate
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf AfterColUpdate
            bHasChanges = False
            Return True
        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try

    End Function

    ''' <summary>
    ''' A COLUMN; token left by BeforeColUpdate marks an unchanged value. The first matching token
    ''' is cut out (name length plus one for the semicolon), and the change is neither flagged nor
    ''' announced. Example: setting ET_CONTO to its current value adds and then removes ET_CONTO;.
    ''' Any other change sets bHasChanges and raises GRIAGG with table§column.
    ''' </summary>
    Public Overrides Sub AfterColUpdate(sender As Object, e As DataColumnChangeEventArgs)

        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Return
            End If

            bHasChanges = True
            MyBase.ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

            e.Row.EndEdit()
            e.Row.EndEdit()
        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try

    End Sub

    Public Overrides Sub BeforeColUpdate(sender As Object, e As DataColumnChangeEventArgs)

        Dim strErr As String = ""
        Dim strFunctionName As String
        Dim fun As System.Reflection.MethodInfo
        Try
            ' Values are compared as strings; when they are equal, only the token for
            ' AfterColUpdate is left, and CheckCellaShort and the column check are skipped.
            If ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
                strPrevCelValue &= e.Column.ColumnName.ToUpper & ";"
                Return
            End If

            If Not CheckCellaShort(e, strErr) Then
                ' The message text comes from CheckCellaShort through strErr and is reported by
                ' GestErr below.
                Throw New NTSException(oApp.Tr(Me, 128067822802778673, strErr))
            End If

            ' Column checks are found by name. A public method called BeforeColUpdate_ plus the
            ' lowercase column name, such as BeforeColUpdate_et_conto, gets the same sender and
            ' arguments; a column with no such method has no extra check. Exceptions thrown inside
            ' it arrive wrapped by reflection and end in GestErr.
            strFunctionName = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
            fun = Me.GetType.GetMethod(strFunctionName)
            If Not fun Is Nothing Then fun.Invoke(Me, New Object() {sender, e})
        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try

    End Sub

    Public Overridable Function edTipobf_Validated(nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean

        Dim oTb As New DataTable, sTmp As String = ""

        Try
            ' A code of 0 clears the description and is accepted without a lookup. Any other code
            ' must exist in TABTPBF, whose description comes back in strDescr. A missing code sets
            ' strErr and returns False; an exception also leaves False.
            If NTSCInt(nCod) <> 0 Then
                If Not oCldHhed.ValCodiceDb(NTSCStr(nCod), strDittaCorrente, "TABTPBF", "N", sTmp, oTb) Then
                    strErr = oApp.Tr(Me, 128641511137031250, "Tipo bolla/fattura inesistente.")
                    Return False
                End If
                strDescr = sTmp
            Else
                strDescr = ""
            End If
            edTipobf_Validated = True
        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try

    End Function

    ''' <summary>
    ''' OrdineInserito is written only on the ORDINI path. VociTrasmesse and ProgrFile change only
    ''' through the data-layer export.
    ''' </summary>
    Public Overridable Sub Elabora(tipoStampa As Integer, tracciato As String, Percorso As String, NomeFile As String,
                                NomeFilesec As String, Rea As String,
                                RiferimentoEDICliente As String, CodPaga As String, DesPaga As String,
                                anno As Integer, serie As String, Dest As Integer, PartitaIVASede As String,
                                dataInizio As String, dataFine As String, daNumdoc As Integer, aNumdoc As Integer, EanDitta As String,
                                ByRef VociTrasmesse As Integer, ByRef OrdineInserito As String, TipoFile As String, ByRef ProgrFile As Integer,
                                NomeCliente As String, TipiDoc As String, PartitaIvaCliente As String)

        Try
            ' Orders are imported with today's date as the order date, only from a file read
            ' whole. Any other tracciato value is exported through the data layer.
            If tracciato = "ORDINI" Then
                If LetturaFileEDI(NomeFile) Then Call GeneraOrdine(Today, serie, anno, OrdineInserito)

            Else
                oCldHhed.Elabora(tipoStampa, tracciato, Percorso, NomeFile,
                                NomeFilesec, Rea,
                                RiferimentoEDICliente, CodPaga, DesPaga,
                                anno, serie, Dest, PartitaIVASede,
                                dataInizio, dataFine, daNumdoc, aNumdoc, VociTrasmesse, TipoFile, ProgrFile, TipiDoc, PartitaIvaCliente, NomeCliente)
                ' The progressive returned by the export is stored under RECENT with key
                ' ProgressivoEDI_ plus the customer name, the key LeggiRegistro reads, so the next
                ' run for that customer starts from it.
                oCldHhed.SaveSettingBus("BSVEHHED", "RECENT", ".", String.Format("ProgressivoEDI_{0}", NomeCliente), NTSCStr(ProgrFile), " ", False, True, False)

            End If


        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Fills every ByRef argument from the BSVEHHED settings and returns True. Customer-specific
    ''' names get an underscore and NomeCliente: tracciato BOLLE with customer X1 reads
    ''' FileBolle_X1, PIVA_X1 and TIPOFILE_X1. Rea and EanDitta are shared by all customers.
    ''' </summary>
    Public Overridable Function LeggiRegistro(Tracciato As String, NomeCliente As String, ByRef Percorso As String, ByRef NomeFile As String, ByRef NomeFileSec As String, ByRef Rea As String,
                                              ByRef PartitaIvaCliente As String, ByRef Codpaga As String, ByRef Despaga As String,
                                              ByRef EanDitta As String, ByRef TipoFile As String, ByRef ProgrFile As Integer, ByRef TipiDoc As String) As Boolean
        Try

            'variabili locali x nome parametro 
            Dim NomePercorso As String = "", NomeParamFile As String = "", NomeParamFileSec As String = ""
            Dim NomeParamCodPaga As String = "", NomeParamDesPaga As String = "", NomeParamPIvaCliente As String = ""
            Dim NomeTipoFile As String = "", NomeProgrFile As String = "", NomeParTipiDoc As String = ""

            ' A tracciato outside the four cases leaves the path name empty and makes the file
            ' name just _ plus the customer. The secondary file name stays empty in every case.
            Select Case Tracciato
                Case "ORDINI"
                    NomePercorso = "PercorsoOrdini"
                    NomeParamFile = "FileOrdini"
                    NomeParamFileSec = ""
                Case "CONFERME"
                    NomePercorso = "PercorsoConferme"
                    NomeParamFile = "FileConferme"
                    NomeParamFileSec = ""

                Case "BOLLE"
                    NomePercorso = "PercorsoBolle"
                    NomeParamFile = "FileBolle"
                    NomeParamFileSec = ""

                Case "FATTURE"
                    NomePercorso = "PercorsoFatture"
                    NomeParamFile = "FileFatture"
                    NomeParamFileSec = ""

            End Select
            NomeParamCodPaga = "CODPAGA_" & NomeCliente
            NomeParamDesPaga = "DESPAGA_" & NomeCliente
            NomeParamPIvaCliente = "PIVA_" & NomeCliente
            NomeTipoFile = "TIPOFILE_" & NomeCliente

            NomeParamFile = String.Format("{0}_{1}", NomeParamFile, NomeCliente)
            NomeProgrFile = String.Format("ProgressivoEDI_{0}", NomeCliente)
            NomeParTipiDoc = String.Format("TIPIDOC_{0}", NomeCliente)


            ' The last argument of each call is the default given to GetSettingBus, such as C:\
            ' for paths, 0 for TipoFile and Rea, and CONTANTI for the payment description.
            Percorso = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomePercorso, " ", " ", "C:\"))
            NomeFile = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomeParamFile, " ", " ", "C:\"))
            NomeFileSec = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomeParamFileSec, " ", " ", "C:\"))
            TipoFile = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomeTipoFile, " ", " ", "0"))
            Rea = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", "Rea", " ", " ", "0"))
            PartitaIvaCliente = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomeParamPIvaCliente, " ", " ", "00000000000"))
            Codpaga = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomeParamCodPaga, " ", " ", "1"))
            Despaga = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomeParamDesPaga, " ", " ", "CONTANTI"))

            EanDitta = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", "EanDitta", " ", " ", "0"))
            TipiDoc = NTSCStr(oCldHhed.GetSettingBus("BSVEHHED", "Opzioni", ".", NomeParTipiDoc, " ", " ", "'D','£'"))
            ' Read from RECENT rather than Opzioni, matching where Elabora saves it after each
            ' export.
            ProgrFile = NTSCInt(oCldHhed.GetSettingBus("BSVEHHED", "RECENT", ".", NomeProgrFile, " ", " ", "0"))

            Return True
        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try


    End Function


    ''' <summary>
    ''' An empty event type is an error and MSG_INFO is information; both are logged only when they
    ''' carry text. Any other type is raised again, unchanged, to this entity's own listeners.
    ''' </summary>
    Public Overridable Sub GestisciEventiEntityGsor(sender As Object, ByRef e As SytaVan.NTSEventArgs)

        Try
            If e.TipoEvento = "" Then
                'messaggi standard di errore dell'entity
                If e.Message <> "" Then
                    MyClass.LogWrite(oApp.Tr(Me, 128843572533598000, "ERROR: ") + e.Message, True)
                End If
            ElseIf e.TipoEvento = "MSG_INFO" Then
                'messaggi standard informativi dell'entity
                If e.Message <> "" Then
                    MyClass.LogWrite(oApp.Tr(Me, 128843573247444000, "INFO: ") + e.Message, True)
                End If
            Else
                'gestione deglle info custom 
                'DA QUI IN AVANTI EVENTUALI SEGNALAZIONI TRA COMPONENTI E ENTITY
                MyBase.ThrowRemoteEvent(e)
            End If

        Catch ex As Exception
            Call GestErr(ex, Me)

        End Try

    End Sub

End Class

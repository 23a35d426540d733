Public Class CLE15TRAT
    Inherits CLE__BASE

    Public ocldTabe As CLD15TRAT


    ''' <summary>
    ''' Conto and Anno must be set before Apri. Conto = 0 loads every account for the year.
    ''' </summary>
    Public Conto As Integer = 0
    Public Anno As Integer = 0
#Region " PROPRIETA' PUBBLICHE DEFAULT "
    Private Moduli_P As Integer = 1073742335
    Private ModuliExt_P As Integer = 1073741823
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0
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
#End Region


#Region " METODI PUBBLICI DA ThreeroDB "

    Public Overrides Function Init( _
                    ByRef App As CLE__APP, _
                    ByRef oScriptEngine As INT__SCRIPT, _
                    ByRef oCleLbmenu As Object, _
                    ByVal strTabella As String, _
                    ByVal bRemoting As Boolean, _
                                ByVal strRemoteServer As String, _
                    ByVal strRemotePort As String) As Boolean

        'Sovrascrive quella della classe base
        'questo per non duplicare la BD__BASE

        If Me.strNomeDal = "BD__BASE" Then
            ' This must be set before MyBase.Init so that the base class builds the CLD15TRAT data
            ' layer. The CType below fails if any other layer is created.
            Me.strNomeDal = "BD15TRAT"
        End If

        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)

        'Istanzio il DataLayer
        Me.ocldTabe = CType(Me.ocldBase, CLD15TRAT)
        ' This can only run after MyBase.Init, which creates ocldBase.
        Me.ocldTabe.Init(Me.oApp)

        ' Leggo il file di registro
        Call Me.LeggiRegistro()

        Return True

    End Function

    Public Overridable Sub LeggiRegistro()
        Try

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                ' In the non-throwing branch execution falls through. A Function with no Return
                ' here gives back its default value, which is False.
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overrides Sub SetDefaultValue(ByRef ds As System.Data.DataSet)
        Try

            ' Imposta i default dei campi
            ds.Tables("HHTRATTENUTE").Columns("tr_conto").DefaultValue = "0"
            ds.Tables("HHTRATTENUTE").Columns("tr_anno").DefaultValue = "0"
            ds.Tables("HHTRATTENUTE").Columns("tr_descrizione").DefaultValue = ""
            ds.Tables("HHTRATTENUTE").Columns("tr_importo").DefaultValue = "0"
            ds.Tables("HHTRATTENUTE").Columns("tr_contotrattenute").DefaultValue = "0"
            ds.Tables("HHTRATTENUTE").Columns("tr_descrtrattenute").DefaultValue = ""
            ds.Tables("HHTRATTENUTE").Columns("codditt").DefaultValue = Me.strDittaCorrente

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As System.Data.DataSet) As Boolean

        Dim bRet As Boolean = False

        Try
            ' This must be set before SetDefaultValue, which copies it into the codditt default.
            Me.strDittaCorrente = strDitta

            If Me.Conto = 0 Then
                ' The filter is built from Integer values, so no quoting is needed. For example,
                ' Conto 0 and Anno 2 give "tr_anno = 2".
                bRet = Me.ocldTabe.LeggiTabellaSemplice(Me.strDittaCorrente, Me.strNomeTabella, ds, False, "tr_anno = " & Me.Anno.ToString)
            Else
                bRet = Me.ocldTabe.LeggiTabellaSemplice(Me.strDittaCorrente, Me.strNomeTabella, ds, False, "tr_conto = " & Me.Conto.ToString & " AND tr_anno = " & Me.Anno.ToString)
            End If

            If Not bRet Then
                Return False
            End If

            ' Imposto i default di DB
            Me.ocldTabe.SetTableDefaultValueFromDB(Me.strNomeTabella, ds)

            ' Imposto i default dei campi
            Call Me.SetDefaultValue(ds)

            ' Salvo il dataset
            Me.dsShared = ds


            ' Abilito gli eventi
            AddHandler Me.dsShared.Tables(Me.strNomeTabella).ColumnChanging, AddressOf Me.BeforeColUpdate
            ' The handlers are attached only after the defaults are in place, so that loading and
            ' defaulting do not trigger validation.
            AddHandler Me.dsShared.Tables(Me.strNomeTabella).ColumnChanged, AddressOf Me.AfterColUpdate

            'Cancello il flag di aggiornamento
            Me.bHasChanges = False

            Return True

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Function

    'Viene lanciato prima che il valore di una cella venga modificato
    'La funzione verifica se esiste il metodo specializzato BeforeColUpdate_CAMPO 
    'e lo chiama passando il dataset come ByRef , in modo da non creare altre copie
    'in memoria.
    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strGetError As String = ""
        Try
            'Il valore della cella è lo stesso che contiene già, mi fermo qua
            'senza andare a fare ulteriori controlli
            If CLN__STD.ValoriUguali(e.ProposedValue.ToString, e.Row.Item(e.Column.ColumnName).ToString) Then
                ' Records the column as unchanged so that the matching ColumnChanged call in
                ' AfterColUpdate consumes this marker and skips its checks. Each marker is the
                ' upper-cased column name plus ";", for example "TR_CONTO;".
                Me.strPrevCelValue = Me.strPrevCelValue & e.Column.ColumnName.ToUpper & ";"
                Exit Sub
            End If

            ' Controllo se il valore immesso è corretto per il campo in oggetto
            If Not CLN__STD.CheckCellaShort(e, strGetError) Then
                Throw New SytaVan.NTSException(strGetError)
            End If

            ' Verifico l'esistenza del metodo specializzato e in tal caso lo richiamo
            Dim strMethodName As String = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
            ' GetMethod(name) is case-sensitive and finds only public methods. A column handler
            ' must be Public and named with the lower-cased column name, as
            ' BeforeColUpdate_tr_conto is.
            Dim methodInfo As Reflection.MethodInfo = Me.GetType().GetMethod(strMethodName)
            If Not methodInfo Is Nothing Then
                ' Exceptions thrown inside the invoked method arrive wrapped in a
                ' TargetInvocationException, and the Catch below handles them.
                methodInfo.Invoke(Me, New Object() {sender, e})
            End If

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    '+ Se il conto immesso nella griglia non esiste su ANAGRAF, ritorna false e segnala l'errore
    Public Overridable Sub BeforeColUpdate_tr_conto(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim dtrDetta() As DataRow = Nothing
        Dim bEsiste As Boolean = False
        Dim strDescr As String = ""

        Try


            'controllo l'esistenza del conto
            Dim dtaResult As System.Data.DataTable = Nothing
            bEsiste = Me.ocldTabe.ValCodiceDb(e.ProposedValue.ToString, Me.strDittaCorrente, "ANAGRAF", "N", strDescr, dtaResult, e.Row.Item("tr_conto").ToString, "", "")

            'se non esiste tra le anagrafiche del piano dei conti segnalo un messaggio di errore
            If Not bEsiste Then
                ' Putting the row's current value back into ProposedValue cancels the edit without
                ' an exception. The cell keeps its old value and only the message is raised.
                e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", Me.oApp.Tr(Me, 128182575973437510, "Conto inesistente.")))
                Exit Sub
            End If

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    '+ Se il conto immesso nella trattenuta non esiste su ANAGRAS, ritorna false e segnala l'errore
    Public Overridable Sub BeforeColUpdate_tr_contotrattenute(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim dtrDetta() As DataRow = Nothing
        Dim bEsiste As Boolean = False
        Dim strDescr As String = ""

        Try

            Dim dtaResult As System.Data.DataTable = Nothing
            'controllo l'esistenza del conto in anagras
            bEsiste = Me.ocldTabe.ValCodiceDb(e.ProposedValue.ToString, Me.strDittaCorrente, "ANAGRAS", "N", strDescr, dtaResult, e.Row.Item("tr_conto").ToString, "", "")

            If Not bEsiste Then
                e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", Me.oApp.Tr(Me, 128182575973437510, "Conto inesistente.")))
                Exit Sub
            End If

            ' The description is written only after the account has been found. This assignment
            ' raises the column events again for tr_descrtrattenute.
            e.Row.Item("tr_descrtrattenute") = strDescr

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

#End Region

#Region " EVENTI DI EDIT PERSONALIZZATI "

    '+ Eventi di edit,
    '+ hanno lo stesso comportamento degli eventi di validazione dei textbox

    '+ Diverso dal default perchè legge anche le anagrafiche che devono essere presenti nel piano conti
    '+ verifica che il conto inserito, oltre ad esistere su ANAGRAF, sia un conto con anagrafiche
    Public Overridable Function edConto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Dim bRes As Boolean = False

        Try

            'verifica esistenza
            If nCod = 0 Then
                strDescr = ""
                bRes = True
            Else
                Dim dtaResult As System.Data.DataTable = Nothing
                'leggo il piano dei conti
                If Not Me.ocldTabe.ValCodiceDb(nCod.ToString, Me.strDittaCorrente, "ANAGRAF", "N", strDescr, dtaResult, "", "", "") Then
                    strErr = Me.oApp.Tr(Me, 128846877415419048, "Conto inesistente")
                    bRes = False
                Else
                    bRes = True
                End If
            End If


        Catch err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(err, Me, "", Me.oApp.InfoError, "", False)))
                ' When the error is raised as an event instead of thrown, validation reports
                ' failure.
                bRes = False
            End If
        End Try

        Return bRes

    End Function

#End Region

#Region " EVENTI DI UPDATE PERSONALIZZATI "
    ' Sottotabelle-----------------------------------------------

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim methodInfo As System.Reflection.MethodInfo

        Try

            'Se il salvataggio viene fatto da codice evito di innescare i controlli che si hanno
            'post editazione delle celle, lancio soltanto l'evento GRIAGG per consentire l'aggiornamento
            'automatico delle griglie (per es. toglie il *)
            If Me.strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                ' Removes only the first marker for this column. The removed length is the name
                ' plus the separator: for "TR_ANNO;TR_CONTO;" and TR_CONTO, it removes 9
                ' characters at index 8, leaving "TR_ANNO;".
                Me.strPrevCelValue = Me.strPrevCelValue.Remove(Me.strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If

            ' lo metto qui per gestire anche gli aggiornamenti da DB nel salva speciale/assistito
            Me.bHasChanges = True

            ' Avverto le classi Visual
            Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

            e.Row.EndEdit()
            e.Row.EndEdit()

            ' Verifico l'esistenza del metodo specializzato e in tal caso lo richiamo
            Dim strMethodName As String = "AfterColUpdate_" & e.Column.ColumnName.ToLower
            methodInfo = Me.GetType().GetMethod(strMethodName)
            If Not methodInfo Is Nothing Then
                methodInfo.Invoke(Me, New Object() {sender, e})
            End If


        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub


#End Region

#Region " TEST PERSONALIZZATI "

    '+ Pre-salvataggio 
    '+ non permetto se c'è conto=0 oppure contotrattenute=0
    Public Overrides Function TestPreSalva() As Boolean

        ' Only added and modified rows are checked. Unchanged and deleted rows are never rejected.
        ' The Select runs outside the Try, so a missing table is not handled by the Catch.
        Dim dtrTrat() As DataRow = Me.dsShared.Tables("HHTRATTENUTE").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

        Try
            For i As Integer = 0 To dtrTrat.Length - 1
                ' Saving stops at the first row with a zero account, and the message is the same
                ' for both columns.
                If CLN__STD.NTSCInt(dtrTrat(i)("tr_conto")) = 0 Then
                    ThrowRemoteEvent(New SytaVan.NTSEventArgs("", oApp.Tr(Me, 128182577065937500, "Il conto deve essere un valore compreso tra 1 e 99999999.")))
                    Return False
                End If

                If CLN__STD.NTSCInt(dtrTrat(i)("tr_contotrattenute")) = 0 Then
                    ThrowRemoteEvent(New SytaVan.NTSEventArgs("", oApp.Tr(Me, 128182577065937500, "Il conto deve essere un valore compreso tra 1 e 99999999.")))
                    Return False
                End If

            Next

            Return True

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
                ' The caller sees the save as refused when the error is not thrown.
                Return False
            End If
        End Try


    End Function

    '+ Abilita la cancellazione della riga attuale della griglia anche se il salvataggio è disabilitato
    '+ Viene utilizzata, in fase di cancellazione della riga, sia per la griglia figlia, sia per la riga attuale della griglia corrente
    Public Overridable Function TestPreCancella(ByRef dtrOld As System.Data.DataRow) As Boolean

        Try

            'abilita eliminazione
            Return True

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
                Return False
            End If
        End Try

    End Function

#End Region

End Class

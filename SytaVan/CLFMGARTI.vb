' Adds handling for a block of extra article fields and for four child tables kept in dsShared
' (TABHHPREN, TABHHMETR, TABHHVARI, TABHHPAPR), on top of the base open, pre-save test, save and
' duplicate steps. Apri attaches ColumnChanging, ColumnChanged and RowDeleted handlers to the
' child tables. Paired before and after handlers share the strPrevCelValue marker so that an edit
' which keeps the same value is ignored, then reach per-column methods by reflection on their
' names. TestPreSalva checks the CalcolaChiaveArticolo key against other articles through
' oCldArti. Salva and DuplicaArticolo run the base step first and only then touch the child
' tables.
Option Strict Off
Option Explicit On
Imports SytaVan.CLN__STD 'per VB6 Wizard Migration
Imports SytaVan.CLN__STR 'per VB6 Wizard Migration

Public Class CLFMGARTI
	Inherits CLEMGARTI
	
	'Variabili per il DictionaryName(on the fly) dei campi taglia/collo
	Public PDB_FormHproAbilV As String
	Public PDB_FormHproAbilF As String
	Public PDB_FormHproAbilS As String
	
	'========================================================================================
	Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Runs the base checks first. Only when they pass and ar_hhidtelematico is non-blank does it
    ''' ask the data-access object about other articles that share that id. The two ByRef strings
    ''' come back holding article lists: one for articles with this id but different key fields, and
    ''' one for articles with another id but the same key. Any non-empty list raises one message per
    ''' list and makes the result False, so the save is refused. A blank id skips the lookup and
    ''' keeps the base result.
    ''' </summary>
    Public Overrides Function TestPreSalva() As Boolean
        Dim bTest As Boolean = False
        Try
            bTest = MyBase.TestPreSalva
            ' The value is trimmed, so an id made only of spaces counts as blank and skips the
            ' check below.
            Dim strHhTelematic As String = NTSCStr(dsShared.Tables("artico").Rows(0).Item("ar_hhidtelematico")).Trim
            If bTest AndAlso strHhTelematic > "" Then
                'L'id telematico c'è, e il campo contiene dei dati: occorre verificare se ci sono articoli con lo stesso id che abbiano gli altri campi uguali
                Dim strChkFields As String = CalcolaChiaveArticolo()
                Dim strSameHHTelematic As String = "", strDiffHhTelematic As String = ""
                ' If TestIdTelematico itself returns False, bTest becomes False and this method
                ' raises no message of its own. The two lists are only read when the call
                ' succeeds.
                bTest = DirectCast(oCldArti, CLHMGARTI).TestIdTelematico(strDittaCorrente, strHhTelematic, strChkFields, strSameHHTelematic, strDiffHhTelematic)
                ' Both messages can be raised in one pass when both lists are filled. Each message
                ' names the articles involved and the id being checked.
                If bTest AndAlso (strSameHHTelematic <> "" Or strDiffHhTelematic <> "") Then
                    If strDiffHhTelematic > "" Then
                        ThrowRemoteEvent(New NTSEventArgs("", String.Format("Esistono articoli ({0}) con questo id telematico ({1}) che hanno campi chiave diversi", strDiffHhTelematic, strHhTelematic)))
                    End If
                    If strSameHHTelematic > "" Then
                        ThrowRemoteEvent(New NTSEventArgs("", String.Format("Esistono articoli ({0}) con id telematico diverso da quello indicato ({1}), ma campi chiave uguali", strSameHHTelematic, strHhTelematic)))
                    End If
                    ' This is set after the messages, so any conflict fails the test even though
                    ' TestIdTelematico returned True.
                    bTest = False
                End If
            End If
        Catch Err As Exception
            ' This is the error pattern used throughout the class. GestErrorCallThrow decides
            ' whether the formatted error is rethrown as an NTSException or sent to the caller as
            ' a remote event. In the second case this method reports failure by returning False.
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
                bTest = False
            End If
        End Try
        Return bTest
    End Function

    ''' <summary>
    ''' Builds one comparison string from the first article row and the four child tables. Each of
    ''' the 19 article fields is followed by '|'. The child groups follow in the order TABHHPAPR,
    ''' TABHHVARI, TABHHPREN, TABHHMETR; each code ends with ';' and each group is closed by '|'.
    ''' Rows are read in table order, so the same codes in another order give a different string. On
    ''' a handled error the result is empty.
    ''' </summary>
    Public Function CalcolaChiaveArticolo() As String
        Dim strChiave As String = ""
        Try
            'Valorizzo la variabile di controllo, e sbianco gli impegni
            Dim drArt As DataRow = dsShared.Tables("artico").Rows(0)
            ' NTSCStr turns each field into text, so two articles match only when these texts are
            ' equal, whatever the field types are.
            strChiave = NTSCStr(drArt("ar_hhcodcategoria")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhattocert")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodclassificazione")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodDOPIGP")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodebacchus")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhprovenienza")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhorigineuve")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodzonaviticola")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhaltrevarieta")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodsottozona")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodvigna")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodcolore")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodbiologico")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhannata")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhpercannata")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhmassavolumica")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhcodstatofisico")) & "|"
            strChiave &= NTSCStr(drArt("ar_hhdatacertDOP")) & "|"
            ' This is the last of the 19 article fields. Even with all of them blank the string
            ' already holds 19 separators before any child data.
            strChiave &= NTSCStr(drArt("ar_hhnumcertDOP")) & "|"
            'ciclo impegni
            Dim dr As DataRow
            ' For example, two rows with codes IT and FR add 'IT;FR;', and the closing separator
            ' below makes 'IT;FR;|'. An empty table adds only '|'.
            For Each dr In dsShared.Tables("TABHHPAPR").Rows()
                strChiave &= NTSCStr(dr("pp_codhhpp")) & ";"
            Next
            strChiave &= "|"
            ' Each variety row carries its percentage as well. Rows A at 60 and B at 40 add
            ' 'A@60;B@40;', so changing only a percentage changes the key.
            For Each dr In dsShared.Tables("TABHHVARI").Rows()
                strChiave &= NTSCStr(dr("vr_codhhvr")) & "@"
                strChiave &= NTSCStr(dr("vr_percentuale")) & ";"
            Next
            strChiave &= "|"
            For Each dr In dsShared.Tables("TABHHPREN").Rows()
                strChiave &= NTSCStr(dr("pe_codhhpe")) & ";"
            Next
            strChiave &= "|"
            For Each dr In dsShared.Tables("TABHHMETR").Rows()
                strChiave &= NTSCStr(dr("mt_codhhmt")) & ";"
            Next
            strChiave &= "|"
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
                ' With an empty key, TestPreSalva still goes on and passes that empty string to
                ' the comparison.
                strChiave = ""
            End If
        End Try
        Return strChiave
    End Function

    ''' <summary>
    ''' Saves the article through the base class, then calls SalvaPraticheEnologiche,
    ''' SalvaMenzioniTradizionali, SalvaVarieta and SalvaPaesiProvenienza in that order. Each
    ''' receives dsShared, the current company and strCodart. A step runs only if every earlier one
    ''' succeeded, so a failure leaves the later tables unsaved and returns False. bHasChanges is
    ''' cleared only when the whole chain succeeds, so the article stays marked as changed after a
    ''' partial save. bDelete is passed only to the base save.
    ''' </summary>
    Public Overrides Function Salva(bDelete As Boolean) As Boolean
        Dim bSuccess As Boolean = False
        Try
            bSuccess = MyBase.Salva(bDelete)
            If bSuccess Then
                ' DirectCast requires oCldArti to be a CLHMGARTI. Any other runtime type throws
                ' here and goes through the handler below.
                bSuccess = DirectCast(oCldArti, CLHMGARTI).SalvaPraticheEnologiche(dsShared, strDittaCorrente, strCodart)
                If bSuccess Then bSuccess = DirectCast(oCldArti, CLHMGARTI).SalvaMenzioniTradizionali(dsShared, strDittaCorrente, strCodart)
                If bSuccess Then bSuccess = DirectCast(oCldArti, CLHMGARTI).SalvaVarieta(dsShared, strDittaCorrente, strCodart)
                If bSuccess Then bSuccess = DirectCast(oCldArti, CLHMGARTI).SalvaPaesiProvenienza(dsShared, strDittaCorrente, strCodart)
                If bSuccess Then Me.bHasChanges = False
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
                bSuccess = False
            End If
        End Try
        Return bSuccess
    End Function

    '---------------------------------------------------------------------
    'Funzione che gestisce il Ripristina sulle tabelle prodotto/misure
    '---------------------------------------------------------------------
    Public Overridable Function RecordRipristina(Griglia As Integer, nRow As Integer, strFilter As String) As Boolean
        ' Reverts one grid row of a child table with DataRow.RejectChanges, which restores the
        ' row's last accepted values. A row that is still in the Added state is removed from the
        ' table instead. The result is True when no error occurs and False after a handled error.
        Dim bSuccess As Boolean = False
        Dim dr As DataRow = Nothing, drc() As DataRow = Nothing
        Try
            ' Griglia 1 is TABHHPREN, 2 is TABHHMETR, 3 is TABHHVARI and 4 is TABHHPAPR.
            ' Any other number returns True without touching any row.
            Select Case Griglia
                Case 1
                    ' nRow indexes the rows returned by Select(strFilter), not the whole table, so
                    ' it must be counted in the same filter the grid shows. An out-of-range index
                    ' or a bad filter goes through the common error handling below.
                    dr = (dsShared.Tables("TABHHPREN").Select(strFilter))(nRow)
                    dr.RejectChanges()
                Case 2
                    dr = (dsShared.Tables("TABHHMETR").Select(strFilter))(nRow)
                    dr.RejectChanges()
                Case 3
                    dr = (dsShared.Tables("TABHHVARI").Select(strFilter))(nRow)
                    dr.RejectChanges()
                Case 4
                    dr = (dsShared.Tables("TABHHPAPR").Select(strFilter))(nRow)
                    dr.RejectChanges()
            End Select
            bSuccess = True
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
        Return bSuccess
    End Function

#Region "BeforeColUpdate..."
    ''' <summary>
    ''' ColumnChanging handler for the category code. A blank value clears the code, its description
    ''' column and the unit column. Any other value is upper-cased and looked up in TABHHCT. On
    ''' success the description goes to xx_hhcodcategoria and the record's tb_unmis, lower-cased,
    ''' goes to xx_hhunmiscate. A failed lookup puts back the row's current value, which during
    ''' ColumnChanging is still the old one, so the edit is cancelled without an exception.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodcategoria(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodcategoria") = ""
                e.Row("xx_hhunmiscate") = ""
                ' VERIFICAUM is raised after a clear and after a successful lookup, but not after
                ' a rejected code. Listeners are therefore told only when xx_hhunmiscate has
                ' changed.
                ThrowRemoteEvent(New NTSEventArgs("VERIFICAUM", "|"))
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                ' dtTemp receives the matched record, which this handler needs for tb_unmis. Most
                ' of the other lookups pass Nothing instead.
                Dim dtTemp As New DataTable
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCT", "S", strCodDb, dtTemp, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Categoria inesistente."))
                Else
                    e.Row("xx_hhcodcategoria") = strCodDb
                    ' Rows(0) is read only on the branch where ValCodiceDb returned True for
                    ' TABHHCT.
                    e.Row("xx_hhunmiscate") = NTSCStr(dtTemp.Rows(0)("tb_unmis")).ToLower
                    ThrowRemoteEvent(New NTSEventArgs("VERIFICAUM", "|"))
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the category handler, without the unit. A blank value clears xx_hhattocert.
    ''' A code found in TABHHAC stores its description there. An unknown code restores the old value
    ''' and raises a message.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhattocert(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhattocert") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHAC", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Atto/certificato inesistente."))
                Else
                    e.Row("xx_hhattocert") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Classification code, checked against TABHHCL. A blank value clears xx_hhcodclassificazione,
    ''' and an unknown code is reverted to the row's current value.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodclassificazione(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodclassificazione") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCL", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Classificazione inesistente."))
                Else
                    e.Row("xx_hhcodclassificazione") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' DOP/IGP code, checked against TABHHDI. The description column is written as xx_hhcodDOPIGP.
    ''' DataRow column lookup ignores case when only one column matches, so the spelling differs
    ''' from this handler's name without harm.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcoddopigp(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodDOPIGP") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHDI", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice DOP/IGP inesistente."))
                Else
                    e.Row("xx_hhcodDOPIGP") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Provenance code, checked against TABHHPR. As in the other string lookups, the value is
    ''' upper-cased before the lookup, so the stored code is always in upper case.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhprovenienza(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhprovenienza") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHPR", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Provenienza inesistente."))
                Else
                    e.Row("xx_hhprovenienza") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Subzone code, checked against TABHHSZ. A blank value clears the description, and an unknown
    ''' code keeps the previous value and raises a message.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodsottozona(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodsottozona") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHSZ", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice Sottozona inesistente."))
                Else
                    e.Row("xx_hhcodsottozona") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Vineyard code, checked against TABHHVG. On success, the text returned by ValCodiceDb goes to
    ''' xx_hhcodvigna.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodvigna(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodvigna") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHVG", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice vigna inesistente."))
                Else
                    e.Row("xx_hhcodvigna") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Organic code, checked against TABHHBI. A blank value clears both the code and
    ''' xx_hhcodbiologico.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodbiologico(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodbiologico") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHBI", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice biologico inesistente."))
                Else
                    e.Row("xx_hhcodbiologico") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Sugar-content code, checked against TABHHTZ. This column is not part of
    ''' CalcolaChiaveArticolo, so changing it does not affect the id comparison in TestPreSalva.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodtenorezucchero(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodtenorezucchero") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTZ", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Tenore zucchero inesistente."))
                Else
                    e.Row("xx_hhcodtenorezucchero") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Physical-state code, checked against TABHHSF. An unknown code restores the old value, so the
    ''' column never holds a code that failed the lookup.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodstatofisico(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodstatofisico") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHSF", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Stato fisico inesistente."))
                Else
                    e.Row("xx_hhcodstatofisico") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' E-Bacchus code, checked against TABHHEB. A blank value clears xx_hhcodebacchus, and a valid
    ''' code stores its description there.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodebacchus(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodebacchus") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHEB", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice E-Bacchus inesistente."))
                Else
                    e.Row("xx_hhcodebacchus") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Wine-zone code, checked against TABHHZV. Like the other string codes, it is upper-cased
    ''' first and reverted on a failed lookup.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodzonaviticola(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodzonaviticola") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHZV", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice Zona viticola inesistente."))
                Else
                    e.Row("xx_hhcodzonaviticola") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Colour code, checked against TABHHCO. On success, the text from ValCodiceDb is written to
    ''' xx_hhcodcolore.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodcolore(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhcodcolore") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCO", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice colore inesistente."))
                Else
                    e.Row("xx_hhcodcolore") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Numeric code. A value that NTSCInt reads as zero counts as empty and is stored as 0 rather
    ''' than blank. A non-zero value is passed as text to ValCodiceDb for TABHHCV without any
    ''' upper-casing. A failed lookup restores the old value.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodcols(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCod As String = ""
        Dim dtTemp As DataTable
        Try
            If NTSCInt(e.ProposedValue) = 0 Then
                e.ProposedValue = 0
                e.Row("xx_hhcodcols") = ""
            Else
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCV", "S", strCod, dtTemp, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Colore"))
                Else
                    e.Row("xx_hhcodcols") = strCod
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Numeric container code, checked against TABHHCN with the flag 'N', unlike the string codes
    ''' above which use 'S'. Zero clears xx_hhcodcont.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodcont(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCod As String = ""
        Dim dtTemp As DataTable
        Try
            If NTSCInt(e.ProposedValue) = 0 Then
                e.ProposedValue = 0
                e.Row("xx_hhcodcont") = ""
            Else
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCN", "N", strCod, dtTemp, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice contenitore inesistente"))
                Else
                    e.Row("xx_hhcodcont") = strCod
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Numeric vine-variety code. It is checked through LeggiVitigno rather than ValCodiceDb, with
    ''' the value converted by NTSCShort and the constant 1. The name that comes back goes to
    ''' xx_hhcodviti.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodviti(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCod As String = ""
        Try
            If NTSCInt(e.ProposedValue) = 0 Then
                e.ProposedValue = 0
                e.Row("xx_hhcodviti") = ""
            Else
                If Not DirectCast(oCldArti, CLHMGARTI).LeggiVitigno(strDittaCorrente, NTSCShort(e.ProposedValue), 1, strCod) Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice vitigno inesistente"))
                Else
                    e.Row("xx_hhcodviti") = strCod
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Numeric denomination code, checked against TABHHCD with the 'N' flag. Zero clears
    ''' xx_hhcoddenom, and an unknown code is reverted.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcoddenom(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCod As String = ""
        Dim dtTemp As DataTable
        Try
            If NTSCInt(e.ProposedValue) = 0 Then
                e.ProposedValue = 0
                e.Row("xx_hhcoddenom") = ""
            Else
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCD", "N", strCod, dtTemp, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice denominazione inesistente"))
                Else
                    e.Row("xx_hhcoddenom") = strCod
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Numeric region code, checked against TABHHCR with the 'N' flag. Zero clears xx_hhcodregione.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhcodregione(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCod As String = ""
        Dim dtTemp As DataTable
        Try
            If NTSCInt(e.ProposedValue) = 0 Then
                e.ProposedValue = 0
                e.Row("xx_hhcodregione") = ""
            Else
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCR", "N", strCod, dtTemp, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice Regione inesistente"))
                Else
                    e.Row("xx_hhcodregione") = strCod
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' This is looked up in ARTICO itself, so the value must be the code of an existing article for
    ''' strDittaCorrente. On success, the returned text goes to xx_hhartsupero.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhartsupero(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhartsupero") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Articolo supero DOC inesistente."))
                Else
                    e.Row("xx_hhartsupero") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Method code, checked against TABHHMP. The description column is written as xx_hhmetodoPE.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhmetodope(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhmetodoPE") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHMP", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice Metodo PE inesistente."))
                Else
                    e.Row("xx_hhmetodoPE") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Treatment code, checked against TABHHTR. A blank value clears xx_hhtrattamento, and an
    ''' unknown code restores the previous value.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_ar_hhtrattamento(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strCodDb As String = ""
        Try
            If NTSCStr(e.ProposedValue) = "" Then
                e.ProposedValue = ""
                e.Row("xx_hhtrattamento") = ""
            Else
                e.ProposedValue = UCase(NTSCStr(e.ProposedValue))
                If Not oCldArti.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTR", "S", strCodDb, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", "Codice Trattamento inesistente."))
                Else
                    e.Row("xx_hhtrattamento") = strCodDb
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
#End Region
#Region "AfterColUpdate..."
    ''' <summary>
    ''' When ar_hhstarmcr becomes S, ar_hhstarmaf is forced to S as well. Any other value leaves
    ''' ar_hhstarmaf unchanged. The assignment raises the column events for ar_hhstarmaf in turn.
    ''' </summary>
    Public Overridable Sub AfterColUpdate_ar_hhstarmcr(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Try
            If NTSCStr(e.Row("ar_hhstarmcr")) = "S" Then e.Row("ar_hhstarmaf") = "S"
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Keeps ar_hhcpa in step with the wine type, but only when it holds a blank or one of the two
    ''' defaults. For example, type S with W200 becomes W300, type T with a blank becomes W200, and
    ''' type N with W300 becomes blank. Any other code typed by the user is left alone. Each line
    ''' tests a different type, so one assignment cannot trigger the next line.
    ''' </summary>
    Public Overridable Sub AfterColUpdate_ar_hhtipovino(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Try
            If NTSCStr(e.Row("ar_hhtipovino")) = "T" And (NTSCStr(e.Row("ar_hhcpa")) = "" Or NTSCStr(e.Row("ar_hhcpa")) = "W300") Then e.Row("ar_hhcpa") = "W200"
            If NTSCStr(e.Row("ar_hhtipovino")) = "S" And (NTSCStr(e.Row("ar_hhcpa")) = "" Or NTSCStr(e.Row("ar_hhcpa")) = "W200") Then e.Row("ar_hhcpa") = "W300"
            If NTSCStr(e.Row("ar_hhtipovino")) = "N" And (NTSCStr(e.Row("ar_hhcpa")) = "W200" Or NTSCStr(e.Row("ar_hhcpa")) = "W300") Then e.Row("ar_hhcpa") = ""
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Clears the fields that do not apply to the new article type, resetting text fields to blank,
    ''' numbers to 0 and flags to N. For example, type F clears the first block, ar_hhvuoto and the
    ''' V block, but keeps alcohol, vintage, vine variety and the code fields. Type S keeps
    ''' everything except ar_hhvuoto and the V block. Each assignment raises that column's own
    ''' events.
    ''' </summary>
    Public Overridable Sub AfterColUpdate_ar_hhtipoart(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Try
            If NTSCStr(e.Row("ar_hhtipoart")) <> "S" Then
                e.Row("ar_hhmetodospu") = ""
                e.Row("ar_hhnaturaspu") = ""
                e.Row("ar_hhgradalcpot") = 0
                e.Row("ar_hhcodcols") = 0
                e.Row("ar_hhcoddenom") = 0
                e.Row("ar_hhcodregione") = 0
                e.Row("ar_hhstarimb") = "N"
                e.Row("ar_hhstarmaf") = "N"
                e.Row("ar_hhstarmcr") = "N"
            End If
            If NTSCStr(e.Row("ar_hhtipoart")) <> "A" Then
                e.Row("ar_hhvuoto") = "N"
            End If
            If NTSCStr(e.Row("ar_hhtipoart")) <> "V" Then
                e.Row("ar_hhcodconf") = ""
                e.Row("ar_hhcodcont") = 0
                e.Row("ar_hhlitri") = 0
                e.Row("ar_hhvalorizz") = "N"
                e.Row("ar_hhstampadaa") = "N"
            End If
            ' Like with '[VFS]' matches a single character V, F or S. A blank type or a longer
            ' string falls into this branch and clears these fields too.
            If Not NTSCStr(e.Row("ar_hhtipoart")) Like "[VFS]" Then
                e.Row("ar_hhgradalc") = 0
                e.Row("ar_hhannata") = 0
                e.Row("ar_hhcodviti") = 0
                e.Row("ar_hhcpa") = ""
                e.Row("ar_hhtaric") = ""
                e.Row("ar_hhcadd") = ""
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
#End Region

    'Gestione ds Impegni xml
    Public Overrides Function Apri(strDitta As String, ByRef ds As DataSet) As Boolean
        ' Opens through the base class, then attaches ColumnChanging, ColumnChanged and RowDeleted
        ' handlers to each of the four child tables in dsShared. The handlers are attached only
        ' when the base open succeeds, because the tables are read from dsShared right after it. A
        ' failed open returns False and attaches nothing.
        Dim rc As Boolean = False
        Try
            rc = MyBase.Apri(strDitta, ds)
            If rc Then
                'bind impegni
                AddHandler dsShared.Tables("TABHHPREN").ColumnChanging, AddressOf BeforeColUpdatePraticheEnologiche
                AddHandler dsShared.Tables("TABHHPREN").ColumnChanged, AddressOf AfterColUpdatePraticheEnologiche
                AddHandler dsShared.Tables("TABHHPREN").RowDeleted, AddressOf AfterRowDeletedPraticheEnologiche
                AddHandler dsShared.Tables("TABHHMETR").ColumnChanging, AddressOf BeforeColUpdateMenzioniTradizionali
                AddHandler dsShared.Tables("TABHHMETR").ColumnChanged, AddressOf AfterColUpdateMenzioniTradizionali
                AddHandler dsShared.Tables("TABHHMETR").RowDeleted, AddressOf AfterRowDeletedMenzioniTradizionali
                AddHandler dsShared.Tables("TABHHVARI").ColumnChanging, AddressOf BeforeColUpdateVarieta
                AddHandler dsShared.Tables("TABHHVARI").ColumnChanged, AddressOf AfterColUpdateVarieta
                AddHandler dsShared.Tables("TABHHVARI").RowDeleted, AddressOf AfterRowDeletedVarieta
                AddHandler dsShared.Tables("TABHHPAPR").ColumnChanging, AddressOf BeforeColUpdatePaesiProvenienza
                AddHandler dsShared.Tables("TABHHPAPR").ColumnChanged, AddressOf AfterColUpdatePaesiProvenienza
                AddHandler dsShared.Tables("TABHHPAPR").RowDeleted, AddressOf AfterRowDeletedPaesiProvenienza
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
        Return rc
    End Function
    ''' <summary>
    ''' Deleting a child row changes no column, so the column handlers never see it. This handler
    ''' marks the article as changed when the reported action is a deletion.
    ''' </summary>
    Private Sub AfterRowDeletedPraticheEnologiche(sender As Object, e As DataRowChangeEventArgs)
        If e.Action = DataRowAction.Delete Then Me.bHasChanges = True
    End Sub
    ''' <summary>
    ''' Same as the practices table, for TABHHMETR deletions.
    ''' </summary>
    Private Sub AfterRowDeletedMenzioniTradizionali(sender As Object, e As DataRowChangeEventArgs)
        If e.Action = DataRowAction.Delete Then Me.bHasChanges = True
    End Sub
    ''' <summary>
    ''' Same as the practices table, for TABHHVARI deletions.
    ''' </summary>
    Private Sub AfterRowDeletedVarieta(sender As Object, e As DataRowChangeEventArgs)
        If e.Action = DataRowAction.Delete Then Me.bHasChanges = True
    End Sub
    ''' <summary>
    ''' Same as the practices table, for TABHHPAPR deletions.
    ''' </summary>
    Private Sub AfterRowDeletedPaesiProvenienza(sender As Object, e As DataRowChangeEventArgs)
        If e.Action = DataRowAction.Delete Then Me.bHasChanges = True
    End Sub

    'AFTER_COL_UPDATE
    '-------------------------------------------------------------------------------
    Public Overridable Sub AfterColUpdatePraticheEnologiche(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanged handler for TABHHPREN, paired with BeforeColUpdatePraticheEnologiche
        ' through strPrevCelValue. If the before-handler left this column's marker, the marker is
        ' cut out and nothing else happens. An edit that kept the same value therefore neither
        ' marks the article as changed nor refreshes the grid. Otherwise it sets bHasChanges,
        ' raises GRIAGG and calls a public method named AfterColUpdatePraticheEnologiche_ followed
        ' by the column name in lower case, if this type has one.
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                ' For example, column pe_codhhpe gives the marker 'PE_CODHHPE;'. Its 11 characters
                ' are removed at the index where the marker was found, and the string goes back to
                ' its previous content.
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If
            'setto il flag diversi per grigliare nuovamente la riga
            Me.bHasChanges = True
            ' For example, the payload is 'TABHHPREN§pe_codhhpe': the table name and column name
            ' joined by '§'.
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
            ' EndEdit ends any edit mode open on the row, so the new value is in the row's current
            ' version before the per-column method runs.
            e.Row.EndEdit()
            e.Row.EndEdit()
            strSubName = "AfterColUpdatePraticheEnologiche_" & e.Column.ColumnName.ToLower
            ' GetMethod with only a name finds public methods and matches the name by case. A
            ' per-column method must therefore be Public, and its column part must be in lower
            ' case, to be called.
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                ' An exception thrown inside the invoked method comes back wrapped in a
                ' TargetInvocationException and goes through the handler below.
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    'BEFORE_COL_UPDATE (pe_codart e pe_codhhpe sono automatici)
    '-------------------------------------------------------------------------------
    Public Overridable Sub BeforeColUpdatePraticheEnologiche(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanging handler for TABHHPREN. An unchanged value stores this column's marker in
        ' strPrevCelValue, replacing any earlier marker, and returns so the after-handler skips
        ' the edit. On the first edit of a new row, detected by pe_codart still being DBNull, it
        ' fills the article and company codes and blanks pe_codhhpe. CheckCellaShort then vets the
        ' value, and a public method named BeforeColUpdatePraticheEnologiche_ followed by the
        ' lower-case column name is invoked by reflection.
        Dim strMsgErr As String = ""
        Dim bShowMsg As Boolean = False
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            ' ValoriUguali compares the ToString of both values, so DBNull is compared as an empty
            ' string.
            If CLN__STD.ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
                strPrevCelValue = e.Column.ColumnName.ToUpper & ";"
                Return
            End If
            'Metto la CODART da dsShared.Tables("artico")
            If e.Column.ColumnName <> "pe_codart" Then
                ' Each assignment below raises ColumnChanging for that column and re-enters this
                ' handler. By then pe_codart is no longer DBNull, so this set-up runs only once
                ' per row.
                If IsDBNull(e.Row("pe_codart")) Then
                    e.Row("pe_codart") = strCodart
                    e.Row("codditt") = strDittaCorrente
                    If e.Column.ColumnName <> "pe_codhhpe" Then
                        ' This is skipped when pe_codhhpe is the column being changed, so the
                        ' set-up does not write to the column whose change is in progress.
                        e.Row("pe_codhhpe") = ""
                    End If
                End If
            End If
            ' A False result becomes an NTSException carrying the message, so it is reported the
            ' same way as any other error.
            If Not CLN__STD.CheckCellaShort(e, strMsgErr) Then Throw New NTSException(strMsgErr)
            strSubName = "BeforeColUpdatePraticheEnologiche_" & e.Column.ColumnName.ToLower
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub

    'AFTER_COL_UPDATE
    '-------------------------------------------------------------------------------
    Public Overridable Sub AfterColUpdateMenzioniTradizionali(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanged handler for TABHHMETR. It works the same way as the practices handler,
        ' using the strPrevCelValue marker and the AfterColUpdateMenzioniTradizionali_ method
        ' prefix.
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If
            'setto il flag diversi per grigliare nuovamente la riga
            Me.bHasChanges = True
            ' The payload names TABHHMETR and the changed column, joined by '§'.
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
            e.Row.EndEdit()
            e.Row.EndEdit()
            strSubName = "AfterColUpdateMenzioniTradizionali_" & e.Column.ColumnName.ToLower
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    'BEFORE_COL_UPDATE (mt_codart e mt_codhhmt sono automatici)
    '-------------------------------------------------------------------------------
    Public Overridable Sub BeforeColUpdateMenzioniTradizionali(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanging handler for TABHHMETR. The first edit of a new row fills mt_codart and
        ' codditt and blanks mt_codhhmt. The per-column method name uses the
        ' BeforeColUpdateMenzioniTradizionali_ prefix.
        Dim strMsgErr As String = ""
        Dim bShowMsg As Boolean = False
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            If CLN__STD.ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
                strPrevCelValue = e.Column.ColumnName.ToUpper & ";"
                Return
            End If
            'Metto la CODART da dsShared.Tables("artico")
            If e.Column.ColumnName <> "mt_codart" Then
                ' mt_codart being DBNull marks a row that has never been edited. The assignments
                ' below re-enter this handler, but this test is then False.
                If IsDBNull(e.Row("mt_codart")) Then
                    e.Row("mt_codart") = strCodart
                    e.Row("codditt") = strDittaCorrente
                    If e.Column.ColumnName <> "mt_codhhmt" Then
                        e.Row("mt_codhhmt") = ""
                    End If
                End If
            End If
            If Not CLN__STD.CheckCellaShort(e, strMsgErr) Then Throw New NTSException(strMsgErr)
            strSubName = "BeforeColUpdateMenzioniTradizionali_" & e.Column.ColumnName.ToLower
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub

    'AFTER_COL_UPDATE
    '-------------------------------------------------------------------------------
    Public Overridable Sub AfterColUpdateVarieta(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanged handler for TABHHVARI. It follows the same marker check, GRIAGG event and
        ' reflection dispatch as the practices handler.
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If
            'setto il flag diversi per grigliare nuovamente la riga
            Me.bHasChanges = True
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
            e.Row.EndEdit()
            e.Row.EndEdit()
            strSubName = "AfterColUpdateVarieta_" & e.Column.ColumnName.ToLower
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    'BEFORE_COL_UPDATE (vr_codart e vr_codhhvr sono automatici)
    '-------------------------------------------------------------------------------
    Public Overridable Sub BeforeColUpdateVarieta(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanging handler for TABHHVARI. Besides the article and company codes, a new row
        ' also gets vr_percentuale set to 0, so CalcolaChiaveArticolo never reads a null
        ' percentage for it.
        Dim strMsgErr As String = ""
        Dim bShowMsg As Boolean = False
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            If CLN__STD.ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
                strPrevCelValue = e.Column.ColumnName.ToUpper & ";"
                Return
            End If
            'Metto la CODART da dsShared.Tables("artico")
            If e.Column.ColumnName <> "vr_codart" Then
                If IsDBNull(e.Row("vr_codart")) Then
                    e.Row("vr_codart") = strCodart
                    e.Row("codditt") = strDittaCorrente
                    ' This assignment also re-enters the handler for vr_percentuale. Because
                    ' vr_codart is already filled, the set-up is not repeated.
                    e.Row("vr_percentuale") = 0
                    If e.Column.ColumnName <> "vr_codhhvr" Then
                        e.Row("vr_codhhvr") = ""
                    End If
                End If
            End If
            If Not CLN__STD.CheckCellaShort(e, strMsgErr) Then Throw New NTSException(strMsgErr)
            strSubName = "BeforeColUpdateVarieta_" & e.Column.ColumnName.ToLower
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub

    'AFTER_COL_UPDATE
    '-------------------------------------------------------------------------------
    Public Overridable Sub AfterColUpdatePaesiProvenienza(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanged handler for TABHHPAPR. It uses the same marker, flag, GRIAGG and
        ' reflection steps as the other child tables.
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If
            'setto il flag diversi per grigliare nuovamente la riga
            Me.bHasChanges = True
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
            e.Row.EndEdit()
            e.Row.EndEdit()
            strSubName = "AfterColUpdatePaesiProvenienza_" & e.Column.ColumnName.ToLower
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub
    'BEFORE_COL_UPDATE (pp_codart e pp_codhhpp sono automatici)
    '-------------------------------------------------------------------------------
    Public Overridable Sub BeforeColUpdatePaesiProvenienza(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        ' ColumnChanging handler for TABHHPAPR. A new row gets pp_codart and codditt, and gets
        ' pp_codhhpp blanked unless that is the column being edited.
        Dim strMsgErr As String = ""
        Dim bShowMsg As Boolean = False
        Dim strSubName As String
        Dim mi As System.Reflection.MethodInfo
        Try
            If CLN__STD.ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
                strPrevCelValue = e.Column.ColumnName.ToUpper & ";"
                Return
            End If
            'Metto la CODART da dsShared.Tables("artico")
            If e.Column.ColumnName <> "pp_codart" Then
                If IsDBNull(e.Row("pp_codart")) Then
                    e.Row("pp_codart") = strCodart
                    e.Row("codditt") = strDittaCorrente
                    If e.Column.ColumnName <> "pp_codhhpp" Then
                        e.Row("pp_codhhpp") = ""
                    End If
                End If
            End If
            If Not CLN__STD.CheckCellaShort(e, strMsgErr) Then Throw New NTSException(strMsgErr)
            strSubName = "BeforeColUpdatePaesiProvenienza_" & e.Column.ColumnName.ToLower
            mi = Me.GetType.GetMethod(strSubName)
            If Not mi Is Nothing Then
                mi.Invoke(Me, {sender, e})
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Sub

#Region "SaveSpecificBeforeUpdate e VEEventHandlerBeforeUpdate..."
    ''' <summary>
    ''' Per-column method reached by reflection from BeforeColUpdatePraticheEnologiche. The code is
    ''' upper-cased and trimmed before any check, so ' ab ' is tested as 'AB'. A blank code clears
    ''' the description. A code found in TABHHPE is refused when another row of the same article
    ''' already holds it; otherwise its description goes to xx_deshhpe. An unknown code raises a
    ''' message and is reverted to the row's current value.
    ''' </summary>
    Public Overridable Sub BeforeColUpdatePraticheEnologiche_pe_codhhpe(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strNome As String = "", dr() As DataRow = Nothing, dtTemp As New DataTable
        Try
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
            e.ProposedValue = e.ProposedValue.ToString.Trim
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row("xx_deshhpe") = ""
                Exit Sub
            Else
                If DirectCast(oCldArti, CLHMGARTI).ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHPE", "S", strNome, dtTemp, "", "", "") Then
                    ' With a single row there is nothing to collide with. During ColumnChanging
                    ' the edited row still holds its old value, so the filter finds rows that
                    ' already carry the new code.
                    If dsShared.Tables("TABHHPREN").Rows.Count > 1 Then
                        ' The filter limits the check to the current article. Both the article
                        ' code and the new code are quoted through CStrSQL.
                        dr = dsShared.Tables("TABHHPREN").Select("pe_codart=" & CLN__STD.CStrSQL(e.Row("pe_codart")) & " and pe_codhhpe = " & CLN__STD.CStrSQL(e.ProposedValue.ToString))
                        If dr.Length > 0 Then
                            ' Restoring the old value cancels the change, and the description
                            ' column keeps its previous text.
                            e.ProposedValue = e.Row(e.Column.ColumnName)
                            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128182575973437500, "Pratica già esistente.")))
                            Exit Sub
                        End If
                    End If
                    e.Row("xx_deshhpe") = strNome
                Else
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128381603613858000, "Codice pratica inesistente")))
                    e.ProposedValue = e.Row("pe_codhhpe")
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        Finally
            ' dtTemp is cleared in Finally on every path, including the early Exit Sub returns.
            dtTemp.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the practice method, against TABHHMT and the description column xx_deshhmt.
    ''' Duplicates are checked among TABHHMETR rows of the same article.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateMenzioniTradizionali_mt_codhhmt(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strNome As String = "", dr() As DataRow = Nothing, dtTemp As New DataTable
        Try
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
            e.ProposedValue = e.ProposedValue.ToString.Trim
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row("xx_deshhmt") = ""
                Exit Sub
            Else
                If DirectCast(oCldArti, CLHMGARTI).ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHMT", "S", strNome, dtTemp, "", "", "") Then
                    ' The duplicate search runs only when the table has more than one row. The
                    ' edited row's old value cannot match a code that differs from it.
                    If dsShared.Tables("TABHHMETR").Rows.Count > 1 Then
                        dr = dsShared.Tables("TABHHMETR").Select("mt_codart=" & CLN__STD.CStrSQL(e.Row("mt_codart")) & " and mt_codhhmt = " & CLN__STD.CStrSQL(e.ProposedValue.ToString))
                        If dr.Length > 0 Then
                            e.ProposedValue = e.Row(e.Column.ColumnName)
                            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128182575973437500, "Menzione già esistente.")))
                            Exit Sub
                        End If
                    End If
                    e.Row("xx_deshhmt") = strNome
                Else
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128381603613858000, "Codice menzione inesistente")))
                    e.ProposedValue = e.Row("mt_codhhmt")
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        Finally
            dtTemp.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the practice method, against TABHHVR and xx_deshhvr. Only the code is checked
    ''' here; the percentage column has no per-column method in this class.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVarieta_vr_codhhvr(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strNome As String = "", dr() As DataRow = Nothing, dtTemp As New DataTable
        Try
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
            e.ProposedValue = e.ProposedValue.ToString.Trim
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row("xx_deshhvr") = ""
                Exit Sub
            Else
                If DirectCast(oCldArti, CLHMGARTI).ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHVR", "S", strNome, dtTemp, "", "", "") Then
                    ' A variety code may appear only once per article in TABHHVARI. A repeat is
                    ' reverted with a message.
                    If dsShared.Tables("TABHHVARI").Rows.Count > 1 Then
                        dr = dsShared.Tables("TABHHVARI").Select("vr_codart=" & CLN__STD.CStrSQL(e.Row("vr_codart")) & " and vr_codhhvr = " & CLN__STD.CStrSQL(e.ProposedValue.ToString))
                        If dr.Length > 0 Then
                            e.ProposedValue = e.Row(e.Column.ColumnName)
                            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128182575973437500, "Varietà già esistente.")))
                            Exit Sub
                        End If
                    End If
                    e.Row("xx_deshhvr") = strNome
                Else
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128381603613858000, "Codice varietà inesistente")))
                    e.ProposedValue = e.Row("vr_codhhvr")
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        Finally
            dtTemp.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' Country codes are not looked up in any table, so any non-blank code is accepted unless
    ''' another row of the same article already has it. There is no description column to fill.
    ''' </summary>
    Public Overridable Sub BeforeColUpdatePaesiProvenienza_pp_codhhpp(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        Dim strNome As String = "", dr() As DataRow = Nothing, dtTemp As New DataTable
        Try
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
            e.ProposedValue = e.ProposedValue.ToString.Trim
            ' A blank code is kept as it is and skips the duplicate check.
            If e.ProposedValue.ToString.Trim = "" Then
                Exit Sub
            Else
                If dsShared.Tables("TABHHPAPR").Rows.Count > 1 Then
                    dr = dsShared.Tables("TABHHPAPR").Select("pp_codart=" & CLN__STD.CStrSQL(e.Row("pp_codart")) & " and pp_codhhpp = " & CLN__STD.CStrSQL(e.ProposedValue.ToString))
                    If dr.Length > 0 Then
                        e.ProposedValue = e.Row(e.Column.ColumnName)
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128182575973437500, "Paese già esistente.")))
                        Exit Sub
                    End If
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        Finally
            ' dtTemp is never filled in this method. Clearing it keeps the same Finally step as
            ' the other per-column methods.
            dtTemp.Clear()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Delegates to the data-access object with the current company. The strCodart parameter is
    ''' used, not the code of the article currently loaded.
    ''' </summary>
    Public Overridable Function BloccaChiaveTelematica(strCodart As String) As Boolean
        Return DirectCast(oCldArti, CLHMGARTI).BloccaChiaveTelematica(strDittaCorrente, strCodart)
    End Function

    ''' <summary>
    ''' Duplicates through the base class before the Try, so any exception from that call is not
    ''' caught by the handler in this method. When the base step succeeds, AggiornaTabelleTelematico
    ''' receives the new code and the code read from the ARTICO row. Each child row in dsShared is
    ''' then given the new article code. The child loops run only when that update also succeeds.
    ''' The result is the last value assigned to the function name.
    ''' </summary>
    Public Overrides Function DuplicaArticolo(strCodartNew As String, bListini As Boolean, bSconti As Boolean, bProvv As Boolean, bArtval As Boolean, bKit As Boolean, bConai As Boolean, bArtfasi As Boolean, bDuplEster As Boolean, bDuplValoriAttributi As Boolean, bArtMaga As Boolean) As Boolean
        DuplicaArticolo = MyBase.DuplicaArticolo(strCodartNew, bListini, bSconti, bProvv, bArtval, bKit, bConai, bArtfasi, bDuplEster, bDuplValoriAttributi, bArtMaga)
        Try
            If DuplicaArticolo Then
                ' The table is named 'ARTICO' here and 'artico' elsewhere. The DataSet table
                ' lookup ignores case when only one table matches.
                Dim strOldCodart As String = NTSCStr(dsShared.Tables("ARTICO").Rows(0).Item("ar_codart"))
                DuplicaArticolo = DirectCast(oCldArti, CLHMGARTI).AggiornaTabelleTelematico(strDittaCorrente, strCodartNew, strOldCodart)
                If DuplicaArticolo Then
                    Dim drPE As DataRow
                    ' Each assignment goes through the ColumnChanging and ColumnChanged handlers
                    ' attached in Apri, the same path as a user edit, so bHasChanges is set and
                    ' GRIAGG is raised for each changed row.
                    For Each drPE In dsShared.Tables("TABHHPREN").Rows
                        drPE("pe_codart") = strCodartNew
                    Next
                    Dim drMT As DataRow
                    For Each drMT In dsShared.Tables("TABHHMETR").Rows
                        drMT("mt_codart") = strCodartNew
                    Next
                    Dim drVA As DataRow
                    For Each drVA In dsShared.Tables("TABHHVARI").Rows
                        drVA("vr_codart") = strCodartNew
                    Next
                    Dim drPP As DataRow
                    ' Provenance rows are re-pointed last. After this loop, every child row in the
                    ' four tables carries strCodartNew as its article code.
                    For Each drPP In dsShared.Tables("TABHHPAPR").Rows
                        drPP("pp_codart") = strCodartNew
                    Next
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
            End If
        End Try
    End Function

End Class

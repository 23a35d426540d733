' Manages the rows of the tabhhlc table for one company. Init binds the editor to the CLD15HHLC
' data object. Apri loads the rows, applies defaults, keeps the DataSet in dsShared and hooks the
' column-change events. Nuovo, Ripristina and Salva then work on that shared table, so Init must
' run first, then Apri. Each column edit is sent by reflection to a method named after the column;
' the tb_codhhdaa handler rejects duplicate or unknown DAA codes and fills the destination.
Imports System.Reflection
Imports SytaVan.CLN__STD
'-- TABELLA EDITATA: tabhhlc

Public Class CLE15HHLC
    Inherits CLE__BASE
	''' <summary>
	''' Typed view of ocldBase, assigned in Init and used by every data call below.
	''' </summary>
	Public oCldHhlc As CLD15HHLC
	
	'INIZIO AREA CODICI STANDARD Mod.2

	'moduli variabili
	Private Moduli_P As Integer = 548
	Private ModuliExt_P As Integer = 4096

	' .... lasciare qui sotto questi moduli !
	Private ModuliSup_P As Integer = 0			'default = no modulo
	Private ModuliSupExt_P As Integer = 0		'default = no modulo
	Private ModuliPtn_P As Integer = 0		'default = no modulo
	Private ModuliPtnExt_P As Integer = 0		'default = no modulo

	Public ReadOnly Property Moduli() As Integer
		Get
			Return Moduli_P
		End Get
	End Property
	Public ReadOnly Property ModuliExt() As Integer
		Get
			Return ModuliExt_P
		End Get
	End Property
	Public ReadOnly Property ModuliSup() As Integer
		Get
			Return ModuliSup_P
		End Get
	End Property
	Public ReadOnly Property ModuliSupExt() As Integer
		Get
			Return ModuliSupExt_P
		End Get
	End Property
	Public ReadOnly Property ModuliPtn() As Integer
		Get
			Return ModuliPtn_P
		End Get
	End Property
	Public ReadOnly Property ModuliPtnExt() As Integer
		Get
			Return ModuliPtnExt_P
		End Get
	End Property


	' FUNZIONE DI INIZIALIZZAZIONE DELL'EDIT
	Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
		' The name is replaced only while it is still the base default, and it is set before
		' MyBase.Init runs.
		If strNomeDal = "BD__BASE" Then strNomeDal = "BD15HHLC"
		MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
		' The cast throws if the base data object is not a CLD15HHLC.
		oCldHhlc = CType(ocldBase, CLD15HHLC)
		oCldHhlc.Init(oApp)
		Return True
	End Function

	' FUNZIONE DI APERTURA DEI DATI DA VISUALIZZARE
	Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
		Dim bRet As Boolean = False
		Try
			' memorizzo x prossime aperture
			strDittaCorrente = strDitta
            bRet = oCldHhlc.GetData(strDitta, ds)
			If bRet = False Then Return False
			' Database defaults are applied first, so the defaults set in SetDefaultValue for
			' tb_codhhdaa, tb_staracc and codditt take precedence.
			oCldHhlc.SetTableDefaultValueFromDB(strNomeTabella, ds)
			SetDefaultValue(ds)
			dsShared = ds
            ' From here on, every edit of a cell in this table passes through BeforeColUpdate and
            ' AfterColUpdate.
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf BeforeColUpdate
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf AfterColUpdate

            strActLog = oCldHhlc.GetSettingBus("BS15HHLC", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            ' A single-space result together with the application-wide ScriviActlogD flag switches
            ' logging on as "-1".
            If strActLog = " " AndAlso oApp.ScriviActlogD Then strActLog = "-1"
            ' SetDefaultValue has already filled the log fields, so this block only replaces the
            ' object name and description when logging is on.
            If strActLog = "-1" Then
                strActLogProg = "BS15HHLC"
                strActLogNomOggLog = strNomeTabella
                strActLogDesLog = oApp.Tr(Me, 128085961314171721, "Cauzioni liberate")
            End If
			' Cleared after the defaults are set, so loading alone does not count as an edit.
			bHasChanges = False
			bRet = True
		Catch ex As Exception
			' Errors are either rethrown wrapped or raised as a remote event; in the second case
			' the method returns False.
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
			End If
		End Try
		Return bRet
	End Function

	' FUNZIONE DI NUOVO
	Public Overrides Sub Nuovo()
		Try
			' The new row takes the column defaults, for example tb_codhhdaa 0 and tb_staracc "N".
			dsShared.Tables(strNomeTabella).Rows.Add(dsShared.Tables(strNomeTabella).NewRow())
			bHasChanges = True
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
			End If
		End Try
    End Sub


	' FUNZIONE DI RIPRISTINO DEI DATI ORIGINALI
	Public Overrides Function Ripristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean
		Dim bRet As Boolean = False
		Try
			' nRow indexes the filtered Select result, not the whole table. An out-of-range index
			' or a bad filter is swallowed and the method returns False.
			dsShared.Tables(strNomeTabella).Select(strFilter)(nRow).RejectChanges()
			' The flag is for the whole editor and is cleared even if other rows still hold
			' changes.
			bHasChanges = False
			bRet = True
		Catch ex As Exception
		End Try
		Return bRet
	End Function


	' FUNZIONE DI SALVATAGGIO DEI DATI
	Public Overrides Function Salva(ByVal bDelete As Boolean) As Boolean
		Dim bRet As Boolean = False
		Try
			' Deletions skip the tb_codhhdaa check.
			If Not bDelete Then
				If Not TestPreSalva() Then Return False
			End If
			' The whole table is written with the log fields prepared in Apri and SetDefaultValue;
			' the flag is cleared only on success.
			bRet = oCldHhlc.ScriviTabellaSemplice(strDittaCorrente, strNomeTabella, dsShared.Tables(strNomeTabella), strActLogProg, strActLogNomOggLog, strActLogDesLog)
			If bRet Then bHasChanges = False
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
			End If
		End Try
		Return bRet
	End Function

	' FUNZIONE DI PRESET VALORI DEFAULT
	Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
		Try
            strActLog = ocldBase.GetSettingBus("BS15HHLC", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            If strActLog = " " AndAlso oApp.ScriviActlogD Then strActLog = "-1"
            strActLogProg = "BS15HHLC"
            strActLogNomOggLog = "tabhhlc"
            strActLogDesLog = oApp.Tr(Me, 128058229633449287, "dati Cauzioni liberate")
			ds.Tables("tabhhlc").Columns("tb_codhhdaa").DefaultValue = 0
			ds.Tables("tabhhlc").Columns("tb_staracc").DefaultValue = "N"
			ds.Tables("tabhhlc").Columns("codditt").DefaultValue = strDittaCorrente
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
			End If
		End Try
	End Sub

	Public Overrides Function TestPreSalva() As Boolean
		Dim rwTable() As DataRow
		Dim i As Integer = 0

		TestPreSalva = True
		Try
			' Only added and modified rows are checked; deleted and unchanged rows are skipped.
			rwTable = dsShared.Tables("tabhhlc").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
			For i = 0 To rwTable.Length - 1
				' The loop does not stop at the first empty code, so each offending row raises its
				' own message.
				If rwTable(i)("tb_codhhdaa").ToString = "" Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187597, "Inserire un codice daa")))
					TestPreSalva = False
				End If
			Next
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
				TestPreSalva = False
			End If
		End Try
	End Function

	' TRATTAMENTO EVENTI ON CHANGE CAMPO PER LIVELLO CONTROLLI E POPOLAMENTO AUTOMATICO
	Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strErrore As String = ""
		Dim myMethod As MethodInfo
		Dim strMethodName As String

		Try
			' A failed cell check becomes an exception that the catch below reports.
			If Not CheckCellaShort(e, strErrore) Then
				Throw New NTSException(strErrore)
			End If
			'intercetta il tipo di evento sulla proprieta' della colonnna
			strMethodName = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
			myMethod = Me.GetType.GetMethod(strMethodName)
			If Not myMethod Is Nothing Then
				myMethod.Invoke(Me, New Object() {sender, e})
			End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim myMethod As MethodInfo
        Dim strMethodName As String

        Try
            ' x gestire il rollback
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Return
            End If
            bHasChanges = True
            ' Lets grids bound to this table refresh the cell, identified as table§column.
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName)) 'x griglie indietro
            e.Row.EndEdit()
            e.Row.EndEdit()

            ' intercetta il tipo di evento sulla proprieta' della colonnna
            strMethodName = "AfterColUpdate_" & e.Column.ColumnName.ToLower
            myMethod = Me.GetType.GetMethod(strMethodName)
            If Not myMethod Is Nothing Then
                myMethod.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

	Public Overridable Sub BeforeColUpdate_tb_codhhdaa(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
		Dim rowhhlc() As DataRow
        Dim strSql As String = ""
		Dim daa As String = ""
		Dim dest As String = ""
		Dim conto As Integer = 0
		Dim coddest As Integer = 0
		Dim strSottoConto As String = ""

		Try
			' A proposed value of 0, the column default, bypasses all checks.
			If e.ProposedValue.ToString <> "0" Then
                ' Finds a current row of this company that already holds the proposed code. The
                ' row being edited still has its old value, so it matches only if the same code is
                ' entered again.
                rowhhlc = dsShared.Tables("tabhhlc").Select(String.Format("tb_codhhdaa = {0} and codditt={1}", CStrSQL(e.ProposedValue.ToString), CStrSQL(strDittaCorrente), Nothing, DataViewRowState.CurrentRows))
                If rowhhlc.Length > 0 Then
                    ' Putting back the current value cancels the edit without an exception.
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222086747150, "Cauzione già liberata per questo DAA")))
                    Return
                End If
                ' gestisco l'accoppiata destinazione conto
				coddest = NTSCInt(oCldHhlc.GetCampoTabella("TESTMAG", "tm_coddest2", "codditt = " & CStrSQL(strDittaCorrente) & " AND tm_hhdaa=" & CStrSQL(e.ProposedValue.ToString)))
				conto = NTSCInt(oCldHhlc.GetCampoTabella("TESTMAG", "tm_conto", "codditt = " & CStrSQL(strDittaCorrente) & " AND tm_hhdaa=" & CStrSQL(e.ProposedValue.ToString)))
				' An account of 0 is taken to mean no document carries this DAA number.
				If conto = 0 Then
					e.ProposedValue = e.Row(e.Column.ColumnName)
					' Numero DAA inesistente
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222086747150, "Numero DAA inesistente")))
					Return
				End If
				' With a destination code, for example conto 12 and coddest 3, the name comes from
				' DESTDIV for that pair. With coddest 0 it is the account's an_descr1 from ANAGRA.
				If coddest <> 0 Then
					dest = NTSCStr(oCldHhlc.GetCampoTabella("DESTDIV", "dd_nomdest", "codditt = " & CStrSQL(strDittaCorrente) & " AND dd_conto=" & conto & " and dd_coddest=" & coddest))
				Else
					dest = NTSCStr(oCldHhlc.GetCampoTabella("ANAGRA", "an_descr1", "codditt = " & CStrSQL(strDittaCorrente) & " AND an_conto=" & conto))
				End If
				' Setting this cell fires the column events again; no BeforeColUpdate_ or
				' AfterColUpdate_ method exists here for tb_destinazione.
				e.Row("tb_destinazione") = dest
			End If
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
			End If
		End Try
	End Sub
	'FINE AREA CODICI DA NON TOCCARE (CONTROLLO DEL PROGRAMMATORE)
	
End Class

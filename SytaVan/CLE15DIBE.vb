' Loads, validates and saves the rows of one table (tabhhdibe) for the current company through a
' CLD15DIBE data layer. File_Apri must run first. It sets strNomeTabella, fills column defaults,
' keeps the DataSet in dsShared and hooks BeforeColUpdate and AfterColUpdate to the table's column
' events, which every other member relies on. Each column change is routed by reflection to a
' BeforeColUpdate_ method named after the column, and most of these check a code against TABHHTD
' and copy its description into a matching xx_ column. AfterColUpdate marks the data dirty and
' raises a GRIAGG event, while File_Aggiorna runs TestPreSalva before writing the table back.
' Errors go through GestError and are either thrown or raised as remote events, depending on
' GestErrorCallThrow.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports Microsoft.VisualBasic
Imports SytaVan.CLN__STD

Public Class CLE15DIBE
	Inherits CLE__BASE
	
	''' <summary>
	''' Typed reference to the base class's data-layer object, assigned in Init; all reads, lookups
	''' and writes in this class go through it.
	''' </summary>
	Public oCldDibe As CLD15DIBE
	
	
	'dichiarazione delle variabili per la gestione della combo tipo modulo
	Private Moduli_P As Integer = 548 ' Il 548 è la somma degli id che corrispondono ai moduli non iva
	''' <summary>
	''' Like Moduli_P, these are fixed at declaration and no code in this class writes any of them,
	''' so the read-only properties below always return these initial values.
	''' </summary>
	Private ModuliExt_P As Integer = 4096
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
	
	Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
		' strNomeDal holds BD__BASE when no data layer name was supplied, so it is swapped here to
		' make MyBase.Init, which runs next, see BD15DIBE instead.
		If strNomeDal = "BD__BASE" Then ' se il DAL non è stato passato in ingresso
			strNomeDal = "BD15DIBE"
		End If
		MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
		' ocldBase is filled by MyBase.Init, so this assignment must follow it; with Option Strict
		' Off the conversion to CLD15DIBE is checked only at run time.
		oCldDibe = ocldBase
		oCldDibe.Init(oApp)
		' Returns True whatever the base call returned.
		Init = True
	End Function
	
	
	''' <summary>
	''' Reads the company's rows into ds and makes ds the shared DataSet; when GetData fails it
	''' returns False and leaves dsShared and the handlers untouched.
	''' </summary>
	Public Overridable Function File_Apri(ByRef strDitta As String, ByRef ds As DataSet) As Boolean
		Dim bResult As Boolean = False
		
		Try
			' Must be set before SetDefaultValue and the handler hookup, which look up ds.Tables
			' by this name; the upper-case name still finds the table other methods fetch as
			' tabhhdibe, because DataTableCollection falls back to a case-insensitive match.
			strNomeTabella = "TABHHDIBE"
			bResult = oCldDibe.GetData(strDitta, ds)
			If bResult = False Then
				Exit Function
			End If
			oCldDibe.SetTableDefaultValueFromDB(strNomeTabella, ds)
			' Runs after the database defaults, so the codditt and tb_coddibe defaults set there
			' replace any the database supplied.
			SetDefaultValue(ds)
			dsShared = ds
			' From here on every edit of any column of this table passes through BeforeColUpdate
			' and then AfterColUpdate.
			AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf Me.BeforeColUpdate
			AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf Me.AfterColUpdate
			' A freshly loaded table starts with no pending changes.
			bHasChanges = False
			bResult = True
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			' When not rethrown, the error is only reported as a remote event and the function
			' falls through to return False.
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
		File_Apri = bResult
	End Function
	
	''' <summary>
	''' Writes all pending changes of the shared table for the current company; with bDelete set
	''' TestPreSalva is skipped, so a deletion is saved even while other rows still hold a zero
	''' code.
	''' </summary>
	Public Overridable Function File_Aggiorna(ByVal bDelete As Boolean) As Boolean
		Dim bResult As Boolean = False
		Dim bSalveguardia As Boolean = False
		
		Try
			If Not bDelete Then
				' in caso di delete non serve fare questi controlli
				If TestPreSalva() = False Then
					Exit Function
				End If
			End If
			
			' Relies on strNomeTabella and dsShared as set by File_Apri, so File_Apri must have
			' succeeded before any save.
			bResult = oCldDibe.ScriviTabellaSemplice(strDittaCorrente, strNomeTabella, dsShared.Tables(strNomeTabella), "", "", "")
			
			' On a failed write bHasChanges keeps its value, so the caller still sees unsaved
			' data.
			If bResult Then
				bHasChanges = False
				bResult = True
			End If
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
		File_Aggiorna = bResult
	End Function
	
	' elimina le modifiche dopo l'ultimo salvataggio
	Public Overridable Function RecordRipristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean
		Dim bResult As Boolean = False
		Try
			' nRow indexes the rows matched by strFilter, not the table; e.g. if the filter
			' matches two rows, nRow 1 reverts the second. Select returns only current rows, so a
			' row already deleted is not reached here.
			dsShared.Tables(strNomeTabella).Select(strFilter)(nRow).RejectChanges()
			' Recomputed rather than cleared because other rows may still hold unsaved edits.
			bHasChanges = Not dsShared.Tables(strNomeTabella).GetChanges() Is Nothing
			bResult = True
		Catch ex As Exception
		End Try
		' Any failure, such as nRow past the end of the matched rows or a malformed filter, is
		' swallowed and shows only as a False result.
		RecordRipristina = bResult
	End Function
	
	''' <summary>
	''' The new row takes codditt and tb_coddibe from the DefaultValue set in SetDefaultValue
	''' (current company and 1); Rows.Add raises no ColumnChanging, so no BeforeColUpdate validator
	''' runs on these values.
	''' </summary>
	Public Overridable Sub RecordNuovo()
		Try
			dsShared.Tables(strNomeTabella).Rows.Add(dsShared.Tables(strNomeTabella).NewRow)
			bHasChanges = True
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
		Try
			strActLog = oCldDibe.GetSettingBus("BS15DIBE", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
			' A single-space result means the option holds no value; only then does the
			' application-level ScriviActlogD flag decide, otherwise the stored option is kept as
			' read.
			If strActLog = " " Then
				If oApp.ScriviActlogD Then strActLog = "-1"
			End If
			
			strActLogProg = "BS15DIBE"
			strActLogNomOggLog = "tabhhdibe"
			strActLogDesLog = oApp.Tr(Me, 128058229647167287, "dati generali 15Gradi")
			
			' strDittaCorrente must already hold the current company when this runs, since its
			' value at this moment becomes the default for every new row.
			ds.Tables(strNomeTabella).Columns("codditt").DefaultValue = strDittaCorrente
			ds.Tables(strNomeTabella).Columns("tb_coddibe").DefaultValue = 1
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Dispatcher for every ColumnChanging event of the shared table.
	''' </summary>
	Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strCodice As String = ""
		
		Try
			' An unchanged value is only recorded: the upper-case column name plus a semicolon is
			' appended to strPrevCelValue so that AfterColUpdate, which still fires for it, can
			' recognise and skip it.
			If ValoriUguali(e.ProposedValue.ToString, e.Row.Item(e.Column.ColumnName).ToString) Then
				' prova a vedere se fa prima
				strPrevCelValue = strPrevCelValue & e.Column.ColumnName.ToUpper & ";"
				Exit Sub
			End If
			
			' Dispatch by name: editing tb_codfiem looks up BeforeColUpdate_tb_codfiem. GetMethod
			' matches case-sensitively and finds only public methods, so validators must be Public
			' with a lower-case column suffix; columns without one, such as codditt or the xx_
			' columns, pass unchecked.
			Dim strNomeFn As String = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
			Dim oMi As MethodInfo = Me.GetType.GetMethod(strNomeFn)
			If Not (oMi Is Nothing) Then
				oMi.Invoke(Me, New Object() {sender, e})
			End If
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	''' <summary>
	''' Rejects a tb_coddibe already used by another current row by putting the row's current value
	''' back into ProposedValue, which keeps the old value without raising an exception.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_coddibe(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strCodice As String = ""
		Dim oRows() As DataRow
		
		Try
			' verifica che il codice documento non ci sia già
			oRows = dsShared.Tables("tabhhdibe").Select("tb_coddibe = " & e.ProposedValue.ToString, Nothing, DataViewRowState.CurrentRows)
			' The filter is built by concatenation, so the proposed value must be a numeric
			' literal; an empty or text value makes Select throw and go to the error path. The
			' edited row still holds its old value, so it never matches itself.
			If oRows.Length > 0 Then
				e.ProposedValue = e.Row.Item(e.Column.ColumnName)
				ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 127791222074538750, "Il codice dati generali inserito è già stato utilizzato. Inserire un codice non utilizzato")))
				Exit Sub
			End If
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Positive codes are looked up in TABHHTD with type N; zero or a non-numeric value, which
	''' NTSCInt turns into a non-positive number, skips the lookup entirely.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codfiem(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					' Restoring the current value keeps the old code; e.g. old 3 and proposed 7
					' missing from TABHHTD leave the column at 3, and the message reaches the
					' caller as a remote event, not an exception.
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			' The xx_ column is written on every real change. A zero or non-numeric code leaves
			' strDescr empty and clears the shown description. Writing it raises a nested
			' ColumnChanging and ColumnChanged for the xx_ column, which has no handler here but
			' still triggers AfterColUpdate and a GRIAGG event.
			e.Row.Item("xx_codfiem") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	
	''' <summary>
	''' Same TABHHTD check as tb_codfiem, with the description going to xx_codfiri.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codfiri(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codfiri") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codddtem; an unknown code keeps the previous value of
	''' tb_codddtem.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codddtem(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codddtem") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codddtri.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codddtri(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codddtri") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codcorem.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codcorem(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codcorem") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codnadem.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codnadem(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codnadem") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codnacem.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codnacem(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codnacem") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codnacri.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codnacri(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codnacri") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codcp; every one of these validators looks up the same table
	''' and type, whatever the column.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codcp(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codcp") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codsp.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codsp(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codsp") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codnp.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codnp(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codnp") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	''' <summary>
	''' Same TABHHTD check, filling xx_codbmi.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codbmi(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codbmi") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codop.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codop(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codop") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codof.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codof(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codof") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codp.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codp(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codp") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codic.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codic(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codic") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codit.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codit(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codit") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	
	''' <summary>
	''' Same TABHHTD check, filling xx_codip.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_tb_codip(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		Dim strDescr As String = ""
		
		Try
			If NTSCInt(e.ProposedValue) > 0 Then
				If Not oCldDibe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr, Nothing, "", "", "") Then
					e.ProposedValue = e.Row.Item(e.Column.ColumnName)
					ThrowRemoteEvent(New NTSEventArgs(, "Codice documento 15Gradi inesistente"))
				End If
			End If
			e.Row.Item("xx_codip") = strDescr
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
		End Try
	End Sub
	

	''' <summary>
	''' Handler for every ColumnChanged event of the shared table, including the nested ones raised
	''' when validators write the xx_ columns.
	''' </summary>
	Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
		
		Try
			' serve nel caso sia concatenato con un altro campo, se no il contenuto viene cancellato dal tipone
			' che agisce su dei campi fantasma xx_
			If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
				' One marker is removed per skipped change; e.g. with strPrevCelValue set to
				' TB_CODFIEM; and column tb_codfiem, IndexOf gives 0 and 11 characters are cut,
				' leaving an empty string.
				strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
				Exit Sub
			End If
			
			' Reached only when the value differs from the one already in the row.
			bHasChanges = True
			' The argument joins table name and column name with §, e.g. a change to tb_codp gives
			' the table name followed by §tb_codp.
			ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
			' EndEdit commits the row's pending edit so the new value becomes its current version.
			e.Row.EndEdit()
			e.Row.EndEdit()
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
			
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Blocks a save while any added or modified row has tb_coddibe equal to 0; deleted and
	''' unchanged rows are not checked.
	''' </summary>
	Public Overrides Function TestPreSalva() As Boolean
		Dim oRows() As DataRow
		Dim x As Integer = 0
		
		Try
			oRows = dsShared.Tables.Item("tabhhdibe").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
			
			For x = 0 To oRows.Length - 1
				' The test compares text, so only a value rendering as 0 fails; a DBNull code
				' renders as an empty string and passes.
				If oRows(x).Item("tb_coddibe").ToString = "0" Then
					ThrowRemoteEvent(New NTSEventArgs(, "Inserire un codice regione compreso tra 1 e 9999"))
					Return (False)
				End If
			Next
			Return (True)
			
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me))
			End If
			ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me)))
			' A handled error blocks the save as well.
			Return (False)
		End Try
	End Function
	
End Class

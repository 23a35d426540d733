' Manages rows of the tabhhas table on top of CLE__BASE, and Init must run first because it sets
' up oCldHhas, which every later method uses. Cell edits go through BeforeColUpdate, which checks
' the cell and then finds and calls a column-specific handler by name. The handlers for the
' article and agent codes look the code up through ValCodiceDb and copy the description it
' returns. TestPreSalva checks new and changed rows before they are saved, and the two batch
' operations pass the current company to the data object. Every method handles errors the same
' way: it either rethrows or raises a remote event.
Imports System.Math
Imports SytaVan.CLN__STD
Imports SytaVan.CLD__BASE
Imports SytaVan.CLN_SQL
Imports SytaVan.CLE__BASE

Public Class CLE15HHAS
	
	Inherits CLE__BASE
	'*******************************************************************************
	' classe: CLE15HHAS
	'
	' <Nome> CLE15HHAS </Nome>
	' <Nome Logico> CLE15HHAS </Nome Logico>
	' <Priorita> Alta </Priorita>
	'
	Public oCldHhas As CLD15HHAS
	''' <summary>
	''' Values returned by the read-only properties below; no code in this class assigns them after
	''' initialisation.
	''' </summary>
	Private Moduli_P As Integer = 548
	Private ModuliExt_P As Integer = 4096
	Private ModuliSup_P As Integer = 0
	Private ModuliSupExt_P As Integer = 0
	Private ModuliPtn_P As Integer = 0
	Private ModuliPtnExt_P As Integer = 0

	ReadOnly Property Moduli() As Integer
		Get
			Return Moduli_P
		End Get
	End Property
	ReadOnly Property ModuliExt() As Integer
		Get
			Return ModuliExt_P
		End Get
	End Property
	ReadOnly Property ModuliSup() As Integer
		Get
			Return ModuliSup_P
		End Get
	End Property
	ReadOnly Property ModuliSupExt() As Integer
		Get
			Return ModuliSupExt_P
		End Get
	End Property

	ReadOnly Property ModuliPtn() As Integer
		Get
			Return ModuliPtn_P
		End Get
	End Property
	ReadOnly Property ModuliPtnExt() As Integer
		Get
			Return ModuliPtnExt_P
		End Get
	End Property

	''' <summary>
	''' The data-layer name is replaced only while it still holds the base default, so a name set
	''' elsewhere is kept; it is changed before MyBase.Init so the base sees the new value.
	''' </summary>
	Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbMenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		' Init
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		If Me.strNomeDal = "BD__BASE" Then Me.strNomeDal = "BD15HHAS"
		Call MyBase.Init(App, oScriptEngine, oCleLbMenu, strTabella, bRemoting, strRemoteServer, strRemotePort)

		' oCldHhas is the typed reference to the data object built by the base; later methods
		' reach the data layer only through it.
		oCldHhas = ocldBase

		oCldHhas.Init(oApp)


		Return True
	End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Overrides Sub SetDefaultValue(ByRef ds As DataSet)
	Try
		strActLog = oCldHhas.GetSettingBus("BS15HHAS", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
		' When the stored setting comes back as a single space, the application-wide flag
		' ScriviActlogD decides and turns logging on with "-1"; any other value is kept as read.
		If (strActLog = " ") Then
			If (oApp.ScriviActlogD) Then
				strActLog = "-1"
			End If
		End If
		' Inherited fields that name the program, the table and the translated description for
		' activity-log entries.
		strActLogProg = "BS15HHAS"
		strActLogNomOggLog = "tabhhas"
		strActLogDesLog = oApp.Tr(Me, 128058229647864100, "dati relativi all'assegnato agenti")

			' Impostazione valori di default del DataSet dsShared
			ds.Tables("tabhhas").Columns("tb_anno").DefaultValue = 0
			' New rows added to tabhhas start with zero quantities and year, tb_controllo "N", and
			' the current company in codditt.
			ds.Tables("tabhhas").Columns("tb_qtaasse").DefaultValue = 0
			ds.Tables("tabhhas").Columns("tb_qtaord").DefaultValue = 0
			ds.Tables("tabhhas").Columns("tb_controllo").DefaultValue = "N"
			ds.Tables("tabhhas").Columns("codditt").DefaultValue = strDittaCorrente

		Catch Err As Exception
		' GestErrorCallThrow chooses between rethrowing as NTSException and raising a remote
		' event; on the second path the method returns normally after reporting.
		If GestErrorCallThrow() Then
			Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
		Else
			ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
		End If
	End Try
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Dim strErrore As String = ""
	' A failed generic check throws here and ends up in this method's own Catch, so it is reported
	' through the same error path as any other failure.
	Try
		' Controlla il valore del campo passato dal datagrid
		If Not CheckCellaShort(e, strErrore) Then
			Throw New NTSException(strErrore)
		End If

		' Controlli specifici sulle colonne
		Dim strNomeFunzione As String = "BeforeColUpdate_" + e.Column.ColumnName.ToLower
		' The handler name is built from the lower-cased column name, e.g. column tb_codhhar gives
		' BeforeColUpdate_tb_codhhar; GetMethod with no binding flags finds only public methods,
		' so handlers must stay Public.
		Dim mi As Reflection.MethodInfo = Me.GetType.GetMethod(strNomeFunzione)
		If Not mi Is Nothing Then
			' The Boolean the handler returns is discarded; a handler rejects a value by resetting
			' e.ProposedValue to the row's current value.
			mi.Invoke(Me, New Object() {sender, e})
		End If

	Catch Err As Exception
		If GestErrorCallThrow() Then
			Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
		Else
			ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
		End If
	End Try
	End Sub
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Public Overridable Function BeforeColUpdate_tb_codhhar(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Dim strErrore As String = ""
	' Starts as True so a blank code, which skips the lookup, still counts as accepted.
	BeforeColUpdate_tb_codhhar = True
	Try
		Dim strDes As String = ""
		If e.ProposedValue.ToString.Trim <> "" Then
			' The code is upper-cased before the lookup, e.g. "ab12" becomes "AB12", so the stored
			' value is also upper case.
			If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then
				e.ProposedValue = e.ProposedValue.ToString.ToUpper
			End If

			' The lookup is in ARTICO for the current company; strDes receives the description
			' that is copied to tb_deshhar on success.
			If Not oCldHhas.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDes) Then
				ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127792254860934700, "Codice articolo |" & e.ProposedValue.ToString & "| non corretto")))
				' On a rejected code the proposed value falls back to the row's existing value and
				' the description is left unchanged.
				e.ProposedValue = e.Row(e.Column.ColumnName)
				BeforeColUpdate_tb_codhhar = False
			End If

		End If
		' A blank code leaves strDes empty, which clears the description.
		If BeforeColUpdate_tb_codhhar Then e.Row("tb_deshhar") = strDes
	Catch Err As Exception
		If GestErrorCallThrow() Then
			Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
		Else
			ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
			BeforeColUpdate_tb_codhhar = False
		End If
	End Try
	End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Public Overridable Function BeforeColUpdate_tb_codhhcage(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Dim strErrore As String = ""
	BeforeColUpdate_tb_codhhcage = True
	Try
		Dim strDes As String = ""
		If NTSCShort(e.ProposedValue) > 0 Then

			If Not oCldHhas.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABCAGE", "N", strDes) Then
				ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127792254834134700, "Codice agente |" & e.ProposedValue.ToString & "| non corretto")))
				' As with the article code, a rejected agent code is replaced by the row's current
				' value and the description is left unchanged.
				e.ProposedValue = e.Row(e.Column.ColumnName)
				BeforeColUpdate_tb_codhhcage = False
			End If
		End If
		If BeforeColUpdate_tb_codhhcage Then e.Row("tb_deshhcage") = strDes
	Catch Err As Exception
		If GestErrorCallThrow() Then
			Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
		Else
			ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
			BeforeColUpdate_tb_codhhcage = False
		End If
	End Try
	End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Try
		' Controlli specifici sulle colonne
		Dim strNomeFunzione As String = "AfterColUpdate_" + e.Column.ColumnName.ToLower
		' Same name-based dispatch as BeforeColUpdate, with the AfterColUpdate_ prefix; this class
		' defines no such handler, so nothing runs unless a subclass adds a public one.
		Dim mi As Reflection.MethodInfo = Me.GetType.GetMethod(strNomeFunzione)
		If Not mi Is Nothing Then
			mi.Invoke(Me, New Object() {sender, e})
		End If

	Catch Err As Exception
		If GestErrorCallThrow() Then
			Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
		Else
			ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
		End If
	End Try
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Overrides Function TestPreSalva() As Boolean
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Dim i As Integer = 0
		TestPreSalva = True
		Try
			' Selects only added rows and the current version of modified rows; unchanged and
			' deleted rows are not checked.
			Dim righeModificate() As DataRow = dsShared.Tables("tabhhas").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

			' Checks run in order (blank article, agent not above zero, duplicate record) and stop
			' at the first failing row, so only one message is shown.
			For i = 0 To righeModificate.Length - 1
				If righeModificate(i)("tb_codhhar").ToString.Trim = "" Then
					ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187581, "Inserire un codice articolo valido.")))
					TestPreSalva = False
					Exit For
				ElseIf NTSCShort(righeModificate(i)("tb_codhhcage")) <= 0 Then
					ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187582, "Inserire un codice agente valido.")))
					TestPreSalva = False
					Exit For
				ElseIf oCldHhas.CheckRecordEsistente(strDittaCorrente, righeModificate(i)) Then
					ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187583, "Record già presente con queste caratteristiche")))
					TestPreSalva = False
					Exit For
				End If
			Next
		Catch Err As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
				TestPreSalva = False
			End If
		End Try
	End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Overridable Function CaricaAgentiMancanti(ByVal nAnno As Integer, ByVal sCodart As String, ByVal sControllo As String) As Boolean
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		CaricaAgentiMancanti = False
		Try
			' Delegates to the data object with the current company; the Catch makes the result
			' False when the error is reported as an event instead of thrown.
			CaricaAgentiMancanti = oCldHhas.CaricaAgentiMancanti(strDittaCorrente, nAnno, sCodart, sControllo)

		Catch Err As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
				CaricaAgentiMancanti = False
			End If
		End Try

	End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Overridable Function RicalcoloPrenotato(ByVal nAnno As Integer) As Boolean
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	RicalcoloPrenotato = False
	Try
		' Same delegation and error handling as CaricaAgentiMancanti, for the given year and the
		' current company.
		RicalcoloPrenotato = oCldHhas.RicalcoloPrenotato(strDittaCorrente, nAnno)
	Catch Err As Exception
		If GestErrorCallThrow() Then
			Throw New NTSException(GestError(Err, Me, , oApp.InfoError))
		Else
			ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, , oApp.InfoError)))
			RicalcoloPrenotato = False
		End If
	End Try
	End Function
End Class

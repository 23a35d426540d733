' Article data handling for the wine-related extension of the article master: it loads an article
' with four child tables of codes, adds description columns resolved from lookup tables, saves
' each child table, and answers checks on the telematic ID/key pair and on warehouse movements.
' GetDataNuovo and GetDataApri call the base loader first and only then add the child tables and
' AggiungiCampiArtico's read-only columns to the same DataSet. Each Salva* method replaces one
' child table for one article inside its own transaction. GetCampoTabella is the single-value
' reader that BloccaChiaveTelematica builds on. Every failure is rethrown as SOLNONEXException
' wrapped by GestError.
Imports System.Data.Common
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP

''' <summary>
''' Extends CLDMGARTI. It adds no fields, so all state lives in the DataSet passed between the load
''' and save methods.
''' </summary>
Public Class CLHMGARTI
	Inherits SytaVan.CLDMGARTI

#Region " Class Data "
#End Region

#Region " Methods "
	''' <summary>
	''' Returns True when the company has at least one MOVMAG row for the article with
	''' mm_hhfltelematico = 'S', and False otherwise.
	''' </summary>
	Public Overridable Function BloccaChiaveTelematica(ByVal strDitta As String, ByVal strCodart As String) As Boolean
		'*******************************************
		' Verifica se esiste il blocco dei dati
		'*******************************************
		Dim bTest As Boolean = False
		Dim strSQL As String = ""

		Try
			' GetCampoTabella returns "0" when no row matches or the value is null, so any other
			' result means a flagged movement exists. For example, if article ART01 has a flagged
			' movement, the call returns "ART01", which is not "0", so the result is True.
			strSQL = NTSCStr(GetCampoTabella("MOVMAG", "mm_codart", "codditt=" & CStrSQL(strDitta) & " and mm_hhfltelematico='S' and mm_codart=" & CStrSQL(strCodart)))
			If strSQL <> "0" Then
				bTest = True
			End If
		Catch ex As Exception
			' No SQL text is passed to GestError here, because the query is built inside
			' GetCampoTabella, which reports its own errors.
			Throw New SOLNONEXException(GestError(ex, Me, "", oApp.InfoError))
		End Try

		Return bTest
	End Function

	''' <summary>
	''' Copies the rows of the four child tables from the old article code to the new one, keeping
	''' every other column. It only inserts and never deletes, so the rows under strCodartOld stay
	''' in place.
	''' </summary>
	Public Overridable Function AggiornaTabelleTelematico(ByVal strDitta As String, ByVal strCodartNew As String, ByVal strCodartOld As String) As Boolean
		'****************************************************************************************************************************
		' Aggiorna le tabelle TABHHPREN,TABHHMETR,TABHHVARI,TABHHPAPR ad articolo cambiato
		'****************************************************************************************************************************
		Dim strSQL As String = ""
		Try
			'PRATICHE ENOLOGICHE
			strSQL = "INSERT INTO TABHHPREN "
			strSQL &= " (codditt,pe_codart,pe_codhhpe) "
			strSQL &= " SELECT codditt, " & CStrSQL(strCodartNew) & ",pe_codhhpe"
			strSQL &= " FROM TABHHPREN"
			strSQL &= " WHERE codditt = " & CStrSQL(strDitta)
			strSQL &= " AND pe_codart = " & CStrSQL(strCodartOld)
			' Each statement is run on its own through Me.Execute without a connection argument.
			' The four copies run in a fixed order, and a failure stops the sequence at that
			' table.
			Me.Execute(strSQL)

			'MENZIONI TRADIZIONALI
			strSQL = "INSERT INTO TABHHMETR "
			strSQL &= " (codditt,mt_codart,mt_codhhmt) "
			strSQL &= " SELECT codditt, " & CStrSQL(strCodartNew) & ",mt_codhhmt"
			strSQL &= " FROM TABHHMETR"
			strSQL &= " WHERE codditt = " & CStrSQL(strDitta)
			strSQL &= " AND mt_codart = " & CStrSQL(strCodartOld)
			Me.Execute(strSQL)

			'VARIETAS
			strSQL = "INSERT INTO TABHHVARI "
			strSQL &= " (codditt,vr_codart,vr_codhhvr,vr_percentuale) "
			strSQL &= " SELECT codditt, " & CStrSQL(strCodartNew) & ",vr_codhhvr,vr_percentuale"
			strSQL &= " FROM TABHHVARI"
			strSQL &= " WHERE codditt = " & CStrSQL(strDitta)
			strSQL &= " AND vr_codart = " & CStrSQL(strCodartOld)
			Me.Execute(strSQL)

			'PAESI PROVENIENZA
			strSQL = "INSERT INTO TABHHPAPR "
			strSQL &= " (codditt,pp_codart,pp_codhhpp) "
			strSQL &= " SELECT codditt, " & CStrSQL(strCodartNew) & ",pp_codhhpp"
			strSQL &= " FROM TABHHPAPR"
			strSQL &= " WHERE codditt = " & CStrSQL(strDitta)
			strSQL &= " AND pp_codart = " & CStrSQL(strCodartOld)
			Me.Execute(strSQL)

			' True is reached only after all four statements have run. Any failure throws instead,
			' so this method never returns False.
			Return True
		Catch ex As Exception
			' strSQL still holds the statement that was running when the error occurred, so the
			' wrapped error names the table whose copy failed.
			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))
		End Try
	End Function
	''' <summary>
	''' Prepares the DataSet for a new article. It runs the base load first, then adds the same four
	''' child tables and extra ARTICO columns that GetDataApri adds, so the form sees one layout in
	''' both cases.
	''' </summary>
	Public Overrides Function GetDataNuovo(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
		'***********************************************************
		'Legge i dati da visualizzare su di una scheda dello stesso DB
		'Analogo alla NuovoRecord (dello stesso DB)
		'***********************************************************

		Dim bReadOk As Boolean
		Dim strSQL As String = ""
		Dim strDescr As String = ""

		' Everything below depends on the base load. If it returns False, the DataSet is left as
		' the base call produced it and False is returned.
		bReadOk = MyBase.GetDataNuovo(strDitta, ds)

		If bReadOk Then
			Try

				'*************************************************
				'CODICI Articoli x PRATICHE ENOLOGICHE
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhpren "
				' The child queries filter on an empty article code rather than a real one. The
				' tables therefore get their full column sets and contain only rows stored under a
				' blank code.
				strSQL &= String.Format("WHERE codditt = {0} AND pe_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(""))

				' OpenRecordset is given ds and its return value is assigned back to ds. The table
				' name given here is the one used right after to add the description column
				' xx_deshhpe, which is not a database column.
				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHPREN", ds)
				'descrizioni dei codici letti:
				'PRATICHE ENOLOGICHE
				ds.Tables("TABHHPREN").Columns.Add(New DataColumn("xx_deshhpe", GetType(System.String)))
				Dim dr As DataRow
				' The same loop shape repeats for each coded table: it resolves the code through
				' ValCodiceDb against its lookup table and stores the text only when the lookup
				' succeeds. Otherwise the description stays DBNull.
				For Each dr In ds.Tables("TABHHPREN").Rows
					With dr
						' strDescr is reset before each lookup so that text from the previous row
						' is never written into a row whose lookup fails.
						strDescr = ""
						If Me.ValCodiceDb(.Item("pe_codhhpe").ToString, strDitta, "TABHHPE", "S", strDescr) Then
							.Item("xx_deshhpe") = strDescr
						End If
					End With
				Next

				'*************************************************
				'CODICI Articoli x MENZIONI TRADIZIONALI
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhmetr "
				strSQL &= String.Format("WHERE codditt = {0} AND mt_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(""))

				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHMETR", ds)
				'descrizioni dei codici letti:
				'MENZIONI TRADIZIONALI
				ds.Tables("TABHHMETR").Columns.Add(New DataColumn("xx_deshhmt", GetType(System.String)))
				For Each dr In ds.Tables("TABHHMETR").Rows
					With dr
						strDescr = ""
						If Me.ValCodiceDb(.Item("mt_codhhmt").ToString, strDitta, "TABHHMT", "S", strDescr) Then
							.Item("xx_deshhmt") = strDescr
						End If
					End With
				Next

				'*************************************************
				'CODICI Articoli x VARIETAS
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhvari "
				strSQL &= String.Format("WHERE codditt = {0} AND vr_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(""))

				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHVARI", ds)
				'descrizioni dei codici letti:
				'VARIETAS
				ds.Tables("TABHHVARI").Columns.Add(New DataColumn("xx_deshhvr", GetType(System.String)))
				For Each dr In ds.Tables("TABHHVARI").Rows
					With dr
						strDescr = ""
						If Me.ValCodiceDb(.Item("vr_codhhvr").ToString, strDitta, "TABHHVR", "S", strDescr) Then
							.Item("xx_deshhvr") = strDescr
						End If
					End With
				Next

				'*************************************************
				'CODICI Articoli x PAESI DI PROVENIENZA
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhpapr "
				strSQL &= String.Format("WHERE codditt = {0} AND pp_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(""))

				' The countries-of-origin table gets no description column; its rows are used as
				' read. AggiungiCampiArtico then decorates the ARTICO table already loaded by the
				' base call.
				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHPAPR", ds)

				' Aggiunge campi alla tabella ARTICO
				' (questi campi non vanno modificati)
				AggiungiCampiArtico(ds, strDitta)

			Catch ex As Exception
				' An empty SQL string is passed because several queries ran in this block; the
				' exception itself identifies the failing step.
				Throw New SOLNONEXException(GestError(ex, Me, "", oApp.InfoError))

			End Try

		End If

		Return bReadOk

	End Function
	''' <summary>
	''' Loads an existing article. The base call reads the article selected by
	''' strQuery/strCodArt/strOrderBy, and this override then adds the four child tables, filtered
	''' on strCodArt, plus the description columns.
	''' </summary>
	Public Overrides Function GetDataApri(ByVal strDitta As String _
		, ByVal strQuery As String _
		, ByVal strCodArt As String _
		, ByRef ds As DataSet _
		, Optional ByVal strOrderBy As String = "") As Boolean
		'*********************************************************************************************************\
		'Legge i dati da visualizzare su di una scheda dello stesso Db dato un DataSet vuoto
		'Analogo alla ApriDB (dello stesso DB)
		'*********************************************************************************************************/

		Dim bReadOk As Boolean
		Dim strSQL As String = ""
		Dim strDescr As String = ""

		' The child tables are added only after a successful base read. On False nothing else is
		' loaded and False is returned unchanged.
		bReadOk = MyBase.GetDataApri(strDitta, strQuery, strCodArt, ds, strOrderBy)

		If bReadOk Then
			' vecchio carica_tab

			Try

				'*************************************************
				'CODICI Articoli x PRATICHE ENOLOGICHE
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhpren "
				' This differs from GetDataNuovo only in this filter value. Here the rows belong
				' to the requested article, e.g. every TABHHPREN row with pe_codart equal to
				' strCodArt for the company.
				strSQL &= String.Format("WHERE codditt = {0} AND pe_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(strCodArt))

				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHPREN", ds)
				'descrizioni dei codici letti:
				'PRATICHE ENOLOGICHE
				ds.Tables("TABHHPREN").Columns.Add(New DataColumn("xx_deshhpe", GetType(System.String)))
				Dim dr As DataRow
				' Per-row description fill. This is the same as in GetDataNuovo, against TABHHPE,
				' TABHHMT and TABHHVR respectively.
				For Each dr In ds.Tables("TABHHPREN").Rows
					With dr
						strDescr = ""
						If Me.ValCodiceDb(.Item("pe_codhhpe").ToString, strDitta, "TABHHPE", "S", strDescr) Then
							.Item("xx_deshhpe") = strDescr
						End If
					End With
				Next

				'*************************************************
				'CODICI Articoli x MENZIONI TRADIZIONALI
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhmetr "
				strSQL &= String.Format("WHERE codditt = {0} AND mt_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(strCodArt))

				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHMETR", ds)
				'descrizioni dei codici letti:
				'MENZIONI TRADIZIONALI
				ds.Tables("TABHHMETR").Columns.Add(New DataColumn("xx_deshhmt", GetType(System.String)))
				For Each dr In ds.Tables("TABHHMETR").Rows
					With dr
						strDescr = ""
						If Me.ValCodiceDb(.Item("mt_codhhmt").ToString, strDitta, "TABHHMT", "S", strDescr) Then
							.Item("xx_deshhmt") = strDescr
						End If
					End With
				Next

				'*************************************************
				'CODICI Articoli x VARIETAS
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhvari "
				strSQL &= String.Format("WHERE codditt = {0} AND vr_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(strCodArt))

				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHVARI", ds)
				'descrizioni dei codici letti:
				'VARIETAS
				ds.Tables("TABHHVARI").Columns.Add(New DataColumn("xx_deshhvr", GetType(System.String)))
				For Each dr In ds.Tables("TABHHVARI").Rows
					With dr
						strDescr = ""
						If Me.ValCodiceDb(.Item("vr_codhhvr").ToString, strDitta, "TABHHVR", "S", strDescr) Then
							.Item("xx_deshhvr") = strDescr
						End If
					End With
				Next

				'*************************************************
				'CODICI Articoli x PAESI DI PROVENIENZA
				'*************************************************
				strSQL = "SELECT * "
				strSQL &= "FROM tabhhpapr "
				strSQL &= String.Format("WHERE codditt = {0} AND pp_codart = {1}", _
					CStrSQL(strDitta), CStrSQL(strCodArt))

				' TABHHPAPR is loaded last and without a description column, and then the ARTICO
				' extras are added.
				ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHPAPR", ds)

				' Aggiunge campi alla tabella ARTICO
				' (questi campi non vanno modificati)
				AggiungiCampiArtico(ds, strDitta)

			Catch ex As Exception
				Throw New SOLNONEXException(GestError(ex, Me, "", oApp.InfoError))

			End Try

		End If

		Return bReadOk
	End Function

	''' <summary>
	''' Adds display-only description columns to the loaded ARTICO table and fills them row by row
	''' from lookup tables keyed by the article's ar_hh* codes. The ar_ columns are read and never
	''' written.
	''' </summary>
	Public Overridable Sub AggiungiCampiArtico(ByVal ds As DataSet, ByVal strDitta As String)
		'********************************************
		' Aggiunge campi alla tabella ARTICO
		' (questi campi non vanno modificati)
		'********************************************

		Dim strDescr As String = ""
		Dim strSQL As String = ""

		' Aggiunge campi alla ds		

		With ds.Tables("ARTICO").Columns
			' DataColumnCollection.Add throws when a column of the same name already exists. This
			' method must therefore run once per ARTICO table instance; a second call on the same
			' DataSet would fail here.
			.Add(New DataColumn("xx_hhcodviti", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodcols", GetType(System.String)))
			.Add(New DataColumn("xx_hhcoddenom", GetType(System.String)))
			.Add(New DataColumn("xx_hhartsupero", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodcont", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodregione", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodcategoria", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodcolore", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodzonaviticola", GetType(System.String)))
			.Add(New DataColumn("xx_hhattocert", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodvigna", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodclassificazione", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodDOPIGP", GetType(System.String)))
			.Add(New DataColumn("xx_hhprovenienza", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodsottozona", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodcodvigna", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodbiologico", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodtenorezucchero", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodstatofisico", GetType(System.String)))
			.Add(New DataColumn("xx_hhcodebacchus", GetType(System.String)))
			.Add(New DataColumn("xx_hhunmiscate", GetType(System.String)))
			.Add(New DataColumn("xx_hhmetodoPE", GetType(System.String)))
			.Add(New DataColumn("xx_hhtrattamento", GetType(System.String)))
		End With

		' Mette il valore delle descrizioni
		Dim dr As DataRow
		' Every description is first set to an empty string, so rows with no code or a failed
		' lookup show "" rather than DBNull.
		For Each dr In ds.Tables("ARTICO").Rows
			With dr
				.Item("xx_hhcodviti") = ""
				.Item("xx_hhcoddenom") = ""
				.Item("xx_hhartsupero") = ""
				.Item("xx_hhcodcont") = ""
				.Item("xx_hhcodcols") = ""
				.Item("xx_hhcodregione") = ""
				.Item("xx_hhcodcolore") = ""
				.Item("xx_hhcodzonaviticola") = ""
				.Item("xx_hhcodcategoria") = ""
				.Item("xx_hhattocert") = ""
				.Item("xx_hhcodclassificazione") = ""
				.Item("xx_hhcodDOPIGP") = ""
				.Item("xx_hhprovenienza") = ""
				.Item("xx_hhcodsottozona") = ""
				.Item("xx_hhcodvigna") = ""
				.Item("xx_hhcodbiologico") = ""
				.Item("xx_hhcodtenorezucchero") = ""
				.Item("xx_hhcodstatofisico") = ""
				.Item("xx_hhcodebacchus") = ""
				.Item("xx_hhunmiscate") = ""
				.Item("xx_hhmetodoPE") = ""
				.Item("xx_hhtrattamento") = ""

				' Leggo la descrizione del vitigno
				If NTSCInt(.Item("ar_hhcodviti")) > 0 Then
					strDescr = ""
					' The vine variety is resolved differently from the other codes.
					' LeggiTabellaSemplice is called with a WHERE on tb_codhhvi, and dsVitigno is
					' expected to come back filled, since its first table is read right after.
					Dim dsVitigno As DataSet = Nothing
					Dim strWhere As String = String.Format("tb_codhhvi = {0}",
						.Item("ar_hhcodviti").ToString)
					Me.LeggiTabellaSemplice(strDitta, "TABHHVI", dsVitigno, False, strWhere)
					' If several rows matched, only the first row's tb_deshhvi is used. With no
					' match, xx_hhcodviti keeps "".
					If dsVitigno.Tables(0).Rows.Count > 0 Then
						.Item("xx_hhcodviti") = dsVitigno.Tables(0).Rows(0).Item("tb_deshhvi")
					End If
				End If

				' Colline
				If NTSCInt(.Item("ar_hhcodcols")) > 0 Then
					' Codes tested with NTSCInt > 0 are looked up with "N" as ValCodiceDb's fourth
					' argument, so a code of 0 or one that does not convert to a positive number
					' is treated as unset. For example, ar_hhcodcols = 3 is looked up, while 0 is
					' skipped.
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodcols").ToString, strDitta, "TABHHCV", "N", strDescr) Then
						.Item("xx_hhcodcols") = strDescr
					End If
				End If

				' Contrada
				If NTSCInt(.Item("ar_hhcodcont")) > 0 Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodcont").ToString, strDitta, "TABHHCN", "N", strDescr) Then
						.Item("xx_hhcodcont") = strDescr
					End If
				End If

				' Regione
				If NTSCInt(.Item("ar_hhcodregione")) > 0 Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodregione").ToString, strDitta, "TABHHCR", "N", strDescr) Then
						.Item("xx_hhcodregione") = strDescr
					End If
				End If

				' Denominazione Vini
				If NTSCInt(.Item("ar_hhcoddenom")) > 0 Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcoddenom").ToString, strDitta, "TABHHCD", "N", strDescr) Then
						.Item("xx_hhcoddenom") = strDescr
					End If
				End If

				' Articolo superiore
				If NTSCStr(.Item("ar_hhartsupero")).Trim > "" Then
					' Codes tested as non-blank text after Trim are looked up with "S". The
					' higher-level article is resolved against ARTICO itself, giving another
					' article's description.
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhartsupero").ToString, strDitta, "ARTICO", "S", strDescr) Then
						.Item("xx_hhartsupero") = strDescr
					End If
				End If

				' Categoria
				If NTSCStr(.Item("ar_hhcodcategoria")).Trim > "" Then
					strDescr = ""
					' For the category only, ValCodiceDb also receives a DataTable. Its first row
					' supplies the category's unit of measure as well as the description.
					Dim dtDati As New DataTable
					If Me.ValCodiceDb(.Item("ar_hhcodcategoria").ToString, strDitta, "TABHHCT", "S", strDescr, dtDati) Then
						.Item("xx_hhcodcategoria") = strDescr
						' The unit is stored lower-cased, so "LT" in tb_unmis becomes "lt". This
						' line assumes dtDati holds at least one row whenever the lookup returned
						' True.
						.Item("xx_hhunmiscate") = NTSCStr(dtDati.Rows(0).Item("tb_unmis")).ToLower
					End If
				End If

				' Zona Viticola
				If NTSCStr(.Item("ar_hhcodzonaviticola")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodzonaviticola").ToString, strDitta, "TABHHZV", "S", strDescr) Then
						.Item("xx_hhcodzonaviticola") = strDescr
					End If
				End If

				' Colore
				If NTSCStr(.Item("ar_hhcodcolore")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodcolore").ToString, strDitta, "TABHHCO", "S", strDescr) Then
						.Item("xx_hhcodcolore") = strDescr
					End If
				End If


				' Attestazione certificazzione
				If NTSCStr(.Item("ar_hhattocert")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhattocert").ToString, strDitta, "TABHHAC", "S", strDescr) Then
						.Item("xx_hhattocert") = strDescr
					End If
				End If

				' Classificazione
				If NTSCStr(.Item("ar_hhcodclassificazione")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodclassificazione").ToString, strDitta, "TABHHCL", "S", strDescr) Then
						.Item("xx_hhcodclassificazione") = strDescr
					End If
				End If

				' DOP/IGP
				If NTSCStr(.Item("ar_hhcodDOPIGP")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodDOPIGP").ToString, strDitta, "TABHHDI", "S", strDescr) Then
						.Item("xx_hhcodDOPIGP") = strDescr
					End If
				End If

				' Provenienza
				If NTSCStr(.Item("ar_hhprovenienza")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhprovenienza").ToString, strDitta, "TABHHPR", "S", strDescr) Then
						.Item("xx_hhprovenienza") = strDescr
					End If
				End If

				' Sotto zona
				If NTSCStr(.Item("ar_hhcodsottozona")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodsottozona").ToString, strDitta, "TABHHSZ", "S", strDescr) Then
						.Item("xx_hhcodsottozona") = strDescr
					End If
				End If

				' Vigna
				If NTSCStr(.Item("ar_hhcodvigna")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodvigna").ToString, strDitta, "TABHHVG", "S", strDescr) Then
						.Item("xx_hhcodvigna") = strDescr
					End If
				End If


				' Biologico
				If NTSCStr(.Item("ar_hhcodbiologico")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodbiologico").ToString, strDitta, "TABHHBI", "S", strDescr) Then
						.Item("xx_hhcodbiologico") = strDescr
					End If
				End If

				' Tenore zuccherino
				If NTSCStr(.Item("ar_hhcodtenorezucchero")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodtenorezucchero").ToString, strDitta, "TABHHTZ", "S", strDescr) Then
						.Item("xx_hhcodtenorezucchero") = strDescr
					End If
				End If

				' Stato Fisico
				If NTSCStr(.Item("ar_hhcodstatofisico")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodstatofisico").ToString, strDitta, "TABHHSF", "S", strDescr) Then
						.Item("xx_hhcodstatofisico") = strDescr
					End If
				End If

				' Ebacchus
				If NTSCStr(.Item("ar_hhcodebacchus")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhcodebacchus").ToString, strDitta, "TABHHEB", "S", strDescr) Then
						.Item("xx_hhcodebacchus") = strDescr
					End If
				End If

				' Metodo PE
				If NTSCStr(.Item("ar_hhmetodoPE")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhmetodoPE").ToString, strDitta, "TABHHMP", "S", strDescr) Then
						.Item("xx_hhmetodoPE") = strDescr
					End If
				End If

				' Trattamento
				If NTSCStr(.Item("ar_hhtrattamento")).Trim > "" Then
					strDescr = ""
					If Me.ValCodiceDb(.Item("ar_hhtrattamento").ToString, strDitta, "TABHHTR", "S", strDescr) Then
						.Item("xx_hhtrattamento") = strDescr
					End If
				End If
			End With
		Next

	End Sub

	''' <summary>
	''' Looks up one vine variety description by numeric code for the company. It returns True and
	''' sets strOut when the row exists; otherwise it returns False and leaves strOut untouched.
	''' </summary>
	Public Overridable Function LeggiVitigno(ByVal sDitta As String, ByVal nCodice As Short, ByVal nMagazzino As Short, ByRef strOut As String) As Boolean
		'*******************************************************************
		'Ricerca la descrizione di un dato vitigno
		'*******************************************************************

		Dim bOK As Boolean = True
		Dim ds As DataSet
		Dim strSQL As String = ""

		Try
			' nCodice is formatted directly as a number, while the company goes through CStrSQL.
			' TOP 1 limits the result to at most one row.
			strSQL = String.Format("SELECT TOP 1 tb_deshhvi FROM tabhhvi WHERE tb_codhhvi = {0} AND codditt = {1}", _
				nCodice, CStrSQL(sDitta))


			ds = OpenRecordset(strSQL, DBTIPO.DBAZIEND, "TABHHVI")

			' Because of TOP 1, a count of 1 means found and 0 means not found.
			If ds.Tables("TABHHVI").Rows.Count = 1 Then
				strOut = NTSCStr(ds.Tables("TABHHVI").Rows(0).Item("tb_deshhvi"))
			Else
				bOK = False
			End If

		Catch ex As Exception
			' strOut is cleared before rethrowing, so the caller's variable does not keep a stale
			' description when the exception propagates.
			strOut = ""
			bOK = False

			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))

		End Try

		Return bOK
	End Function


	''' <summary>
	''' Replaces all winemaking-practice rows of one article with the rows in
	''' ds.Tables("TABHHPREN"). Inside one transaction it deletes by company and article, then
	''' inserts each live row. On success it commits and accepts the DataSet changes; on any error
	''' it rolls back and rethrows.
	''' </summary>
	Public Overridable Function SalvaPraticheEnologiche(ByRef ds As DataSet, ByVal strDitta As String, ByVal strCodart As String) As Boolean
		'*****************************
		' Salva le pratiche enologiche
		'*****************************
		Dim boolSave As Boolean = False
		Dim strSQL As String = ""
		Dim strValori As String = ""
		Dim cn As DbConnection = Nothing
		Dim nret As Integer = 0
		Dim dt As New DataTable

		Try
			cn = ApriDB()
			' The delete and all inserts below run on this connection and transaction, so either
			' the full replacement is committed or none of it is.
			ApriTrans(cn)

			' Everything stored for the article is removed first. Rows the user deleted in the
			' grid therefore vanish without being handled individually.
			strSQL = "DELETE tabhhpren "
			strSQL &= String.Format("WHERE codditt = {0} AND pe_codart = {1}", _
				CStrSQL(strDitta), CStrSQL(strCodart))

			nret = Execute(strSQL, , cn)
			' Execute returning -1 is treated as a failure. A count of 0, meaning nothing was
			' stored yet, is a normal case.
			If nret = -1 Then
				If IsInTrans Then AnnullaTrans()
				cn.Close()
				' This exception is raised inside the Try, so the Catch below also handles it: it
				' checks the transaction state again and wraps the message through GestError.
				Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di salvataggio pratiche enologiche."))
			End If

			' The column list is built once from the DataTable. Each row's values are later built
			' by GetQueryInsertValue from the same table with the same prefix arguments.
			strSQL = "INSERT INTO TABHHPREN " & GetQueryInsertField(ds.Tables("TABHHPREN"), "pe_", "", "pe_")
			Dim dr As DataRow
			For Each dr In ds.Tables("TABHHPREN").Rows
				' Rows in Deleted state are skipped because their values cannot be read and the
				' DELETE above has already removed them.
				If dr.RowState <> DataRowState.Deleted Then
					' Scrive
					If IsDBNull(dr.Item("pe_codhhpe")) = False Then
						' Rows whose practice code is DBNull are skipped, so a blank grid line is
						' not written.
						strValori = GetQueryInsertValue(ds.Tables("TABHHPREN"), dr, "pe_", "", "pe_")
						nret = Execute(strSQL & " VALUES " & strValori, , cn)
						If nret = -1 Then
							If IsInTrans Then AnnullaTrans()
							cn.Close()
							Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di scrittura pratiche enologiche"))
						End If
					End If
				End If
			Next
			' The commit happens only after every row has been written; the connection is then
			' closed.
			ChiudiTrans()
			cn.Close()

			' AcceptChanges runs only after the commit, so if the save fails, the DataSet keeps
			' its pending row states and can be saved again.
			ds.AcceptChanges()
			boolSave = True

		Catch ex As Exception
			' Rollback and close are both conditional, because the failure may come before
			' ApriTrans or after ChiudiTrans/Close.
			If IsInTrans Then AnnullaTrans()
			If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
			boolSave = False

			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))

		End Try

		Return boolSave
	End Function

	''' <summary>
	''' Looks for conflicts on the telematic ID/key pair and returns them as semicolon-terminated
	''' article code lists. It returns True whenever both queries ran, even if conflicts were found,
	''' so callers must check whether Referenze1 and Referenze2 are empty.
	''' </summary>
	Public Overridable Function TestIdTelematico(ByVal strDitta As String, ByVal strIdTelematico As String, ByVal strChiaveTelematico As String, ByRef Referenze1 As String, ByRef Referenze2 As String) As Boolean
		'*****************************
		' Test su ID Telematico
		'*****************************
		Dim boolTest As Boolean = False

		Referenze1 = ""
		Referenze2 = ""

		Dim strSQL As String = ""
		Dim strValori As String = ""
		Dim cn As DbConnection = Nothing
		Dim nret As Integer = 0
		Dim dt As New DataTable

		Try
			' Referenze1 lists articles that use the same key under a different, non-empty ID.
			' With ID "X" and key "K", an article holding ID "Y" and key "K" adds "A1;", where A1
			' is its code.
			strSQL = String.Format("SELECT ar_codart FROM artico " &
				"WHERE codditt = {0} AND ar_hhidtelematico <> '' AND " &
				"ar_hhidtelematico <> {1} AND " &
				"ar_hhchiavetelematico = {2}", CStrSQL(strDitta), CStrSQL(strIdTelematico), CStrSQL(strChiaveTelematico))
			dt = OpenRecordset(strSQL)
			If dt.Rows.Count > 0 Then
				For Each dr As DataRow In dt.Rows
					Referenze1 &= NTSCStr(dr("ar_codart")) & ";"
				Next
			End If

			' Referenze2 lists articles with the same ID but a different, non-empty key. With ID
			' "X" and key "K", an article holding ID "X" and key "J" is listed. An article holding
			' both "X" and "K" appears in neither list.
			strSQL = String.Format("SELECT ar_codart FROM artico " &
				"WHERE codditt = {0} AND ar_hhidtelematico = {1} AND " &
				"ar_hhchiavetelematico > '' AND " &
				"ar_hhchiavetelematico <> {2}", CStrSQL(strDitta), CStrSQL(strIdTelematico), CStrSQL(strChiaveTelematico))
			dt = OpenRecordset(strSQL)
			If dt.Rows.Count > 0 Then
				For Each dr As DataRow In dt.Rows
					Referenze2 &= NTSCStr(dr("ar_codart")) & ";"
				Next
			End If

			' This is reached only when both queries succeeded. Errors throw and never return
			' False.
			boolTest = True
		Catch ex As Exception
			If IsInTrans Then AnnullaTrans()
			If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
			boolTest = False
			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))
		End Try

		Return boolTest
	End Function


	''' <summary>
	''' Same delete-then-reinsert transaction as SalvaPraticheEnologiche, applied to TABHHMETR by
	''' mt_codart. Rows with a null mt_codhhmt or in Deleted state are skipped.
	''' </summary>
	Public Overridable Function SalvaMenzioniTradizionali(ByRef ds As DataSet, ByVal strDitta As String, ByVal strCodart As String) As Boolean
		'*****************************
		' Salva le menzioni tradizionali
		'*****************************
		Dim boolSave As Boolean = False
		Dim strSQL As String = ""
		Dim strValori As String = ""
		Dim cn As DbConnection = Nothing
		Dim nret As Integer = 0
		Dim dt As New DataTable

		Try
			cn = ApriDB()
			ApriTrans(cn)

			strSQL = "DELETE tabhhmetr "
			strSQL &= String.Format("WHERE codditt = {0} AND mt_codart = {1}", _
				CStrSQL(strDitta), CStrSQL(strCodart))

			nret = Execute(strSQL, , cn)
			If nret = -1 Then
				If IsInTrans Then AnnullaTrans()
				cn.Close()
				Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di salvataggio menzioni tradizionali."))
			End If

			' The TABHHMETR column list is built with the "mt_" prefix, and the per-row values
			' below use the same prefix arguments.
			strSQL = "INSERT INTO TABHHMETR " & GetQueryInsertField(ds.Tables("TABHHMETR"), "mt_", "", "mt_")
			Dim dr As DataRow
			For Each dr In ds.Tables("TABHHMETR").Rows
				If dr.RowState <> DataRowState.Deleted Then
					' Scrive
					If IsDBNull(dr.Item("mt_codhhmt")) = False Then
						strValori = GetQueryInsertValue(ds.Tables("TABHHMETR"), dr, "mt_", "", "mt_")
						nret = Execute(strSQL & " VALUES " & strValori, , cn)
						If nret = -1 Then
							If IsInTrans Then AnnullaTrans()
							cn.Close()
							Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di scrittura menzioni tradizionali"))
						End If
					End If
				End If
			Next
			ChiudiTrans()
			cn.Close()

			ds.AcceptChanges()
			boolSave = True

		Catch ex As Exception
			If IsInTrans Then AnnullaTrans()
			If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
			boolSave = False

			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))

		End Try

		Return boolSave
	End Function

	''' <summary>
	''' Same delete-then-reinsert transaction, applied to TABHHVARI by vr_codart. The insert column
	''' list comes from the DataTable, so vr_percentuale is written together with the variety code.
	''' </summary>
	Public Overridable Function SalvaVarieta(ByRef ds As DataSet, ByVal strDitta As String, ByVal strCodart As String) As Boolean
		'*****************************
		' Salva le varietà
		'*****************************
		Dim boolSave As Boolean = False
		Dim strSQL As String = ""
		Dim strValori As String = ""
		Dim cn As DbConnection = Nothing
		Dim nret As Integer = 0
		Dim dt As New DataTable

		Try
			cn = ApriDB()
			ApriTrans(cn)

			strSQL = "DELETE tabhhvari "
			strSQL &= String.Format("WHERE codditt = {0} AND vr_codart = {1}", _
				CStrSQL(strDitta), CStrSQL(strCodart))

			nret = Execute(strSQL, , cn)
			If nret = -1 Then
				If IsInTrans Then AnnullaTrans()
				cn.Close()
				Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di salvataggio varietà."))
			End If

			' Rows are kept or skipped by the variety code alone; a row with a code but no
			' percentage is still written.
			strSQL = "INSERT INTO TABHHVARI " & GetQueryInsertField(ds.Tables("TABHHVARI"), "vr_", "", "vr_")
			Dim dr As DataRow
			For Each dr In ds.Tables("TABHHVARI").Rows
				If dr.RowState <> DataRowState.Deleted Then
					' Scrive
					If IsDBNull(dr.Item("vr_codhhvr")) = False Then
						strValori = GetQueryInsertValue(ds.Tables("TABHHVARI"), dr, "vr_", "", "vr_")
						nret = Execute(strSQL & " VALUES " & strValori, , cn)
						If nret = -1 Then
							If IsInTrans Then AnnullaTrans()
							cn.Close()
							Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di scrittura varietà"))
						End If
					End If
				End If
			Next
			ChiudiTrans()
			cn.Close()

			ds.AcceptChanges()
			boolSave = True

		Catch ex As Exception
			If IsInTrans Then AnnullaTrans()
			If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
			boolSave = False

			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))

		End Try

		Return boolSave
	End Function

	''' <summary>
	''' Same delete-then-reinsert transaction, applied to TABHHPAPR by pp_codart. Rows with a null
	''' pp_codhhpp or in Deleted state are skipped.
	''' </summary>
	Public Overridable Function SalvaPaesiProvenienza(ByRef ds As DataSet, ByVal strDitta As String, ByVal strCodart As String) As Boolean
		'*****************************
		' Salva i paesi di provenienza
		'*****************************
		Dim boolSave As Boolean = False
		Dim strSQL As String = ""
		Dim strValori As String = ""
		Dim cn As DbConnection = Nothing
		Dim nret As Integer = 0
		Dim dt As New DataTable

		Try
			cn = ApriDB()
			ApriTrans(cn)

			strSQL = "DELETE tabhhpapr "
			strSQL &= String.Format("WHERE codditt = {0} AND pp_codart = {1}", _
				CStrSQL(strDitta), CStrSQL(strCodart))

			nret = Execute(strSQL, , cn)
			If nret = -1 Then
				If IsInTrans Then AnnullaTrans()
				cn.Close()
				Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di salvataggio paesi provenienza."))
			End If

			' The country rows are written exactly as loaded, since this table has no description
			' column added during loading.
			strSQL = "INSERT INTO TABHHPAPR " & GetQueryInsertField(ds.Tables("TABHHPAPR"), "pp_", "", "pp_")
			Dim dr As DataRow
			For Each dr In ds.Tables("TABHHPAPR").Rows
				If dr.RowState <> DataRowState.Deleted Then
					' Scrive
					If IsDBNull(dr.Item("pp_codhhpp")) = False Then
						strValori = GetQueryInsertValue(ds.Tables("TABHHPAPR"), dr, "pp_", "", "pp_")
						nret = Execute(strSQL & " VALUES " & strValori, , cn)
						If nret = -1 Then
							If IsInTrans Then AnnullaTrans()
							cn.Close()
							Throw New SOLNONEXException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di scrittura paesi provenienza"))
						End If
					End If
				End If
			Next
			ChiudiTrans()
			cn.Close()

			ds.AcceptChanges()
			boolSave = True

		Catch ex As Exception
			If IsInTrans Then AnnullaTrans()
			If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
			boolSave = False

			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))

		End Try

		Return boolSave
	End Function

	''' <summary>
	''' Funzione Generica per restituire un campo di una tabella
	''' Attenzione se il risultato non e' unico viene considerato il primo della collezione
	''' </summary>
	''' <param name="NomeTabella">Il Nome della Tabella nome della tabella dove cercare</param>
	''' <param name="NomeCampo">Il Nome del Campo campo da restituire (anche calcolato)</param>
	''' <param name="ClausolaWhere">la Clausola WHERE Sql della Query</param>
	Public Overridable Function GetCampoTabella(ByVal NomeTabella As String _
		, ByVal NomeCampo As String _
		, ByVal ClausolaWhere As String) As String
		'**************************************************************************
		'Funzione Generica per restituire un campo di una tabella
		'Attenzione se il risultato non e' unico viene considerato il primo della collezione
		'**************************************************************************
		Dim strSQL As String = ""
		Dim dt As New DataTable
		Dim cn As DbConnection = Nothing
		' "0" is the result both when no row matches and when the first value is null. Callers
		' such as BloccaChiaveTelematica cannot tell these apart from a stored "0".
		Dim stmp As String = "0"

		Try
			cn = ApriDB()
			ApriTrans(cn)

			' The three arguments are joined into the statement as given, so NomeCampo may be an
			' expression and ClausolaWhere must already be valid SQL with quoted values.
			strSQL = "SELECT " & NomeCampo & " as ValoreCampo " &
					 "from " & NomeTabella &
					 " where " & ClausolaWhere
			dt = OpenRecordset(strSQL)
			' Only the first row is read, so with several matches the result depends on the order
			' the database returns.
			If dt.Rows.Count > 0 Then
				If Not IsDBNull(dt.Rows(0)("ValoreCampo")) Then
					stmp = dt.Rows(0)("ValoreCampo").ToString
				End If
			End If
			dt.Clear()

			' The transaction is committed and the connection closed before returning the value.
			ChiudiTrans()
			cn.Close()
			Return stmp

		Catch ex As Exception
			' The same conditional cleanup as the Salva* methods, followed by wrapping with the
			' SQL text for diagnosis.
			If IsInTrans Then AnnullaTrans()
			If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
			Throw New SOLNONEXException(GestError(ex, Me, strSQL, oApp.InfoError))
		End Try

	End Function

#End Region

End Class

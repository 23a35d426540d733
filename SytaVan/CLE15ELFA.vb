''' <summary>
''' Business layer for a grower-invoicing screen: it validates edits to price/grade rows, checks
''' them before saving, and hands invoice runs, invoice reads, cheque reads and cheque numbering to
''' the CLD15ELFA data object held in oCldTabe. Init must run first, because it creates and
''' initialises oCldTabe, which every other method uses. Column edits arrive through BeforeColUpdate
''' and AfterColUpdate, which pass each one by reflection to a public method named after the column.
''' Errors go to GestErr, and the Boolean methods then return False instead of throwing.
''' </summary>
Public Class CLE15ELFA
    Inherits CLE__BASE
	Public oCldTabe As CLD15ELFA
   
	''' <summary>
	''' The six read-only Moduli properties return fixed values set here; nothing in this class
	''' changes them.
	''' </summary>
	Private Moduli_P As Integer = 548
	Public ReadOnly Property Moduli() As Integer
		Get
			Moduli = Moduli_P
		End Get
	End Property
	Private ModuliExt_P As Integer = 4096
	Public ReadOnly Property ModuliExt() As Integer
		Get
			ModuliExt = ModuliExt_P
		End Get
	End Property
	Private ModuliSup_P As Integer = 0
	Public ReadOnly Property ModuliSup() As Integer
		Get
			ModuliSup = ModuliSup_P
		End Get
	End Property
	Private ModuliSupExt_P As Integer = 0
	Public ReadOnly Property ModuliSupExt() As Integer
		Get
			ModuliSupExt = ModuliSupExt_P
		End Get
	End Property
	Private ModuliPtn_P As Integer = 0
	Public ReadOnly Property ModuliPtn() As Integer
		Get
			ModuliPtn = ModuliPtn_P
		End Get
	End Property
	Private ModuliPtnExt_P As Integer = 0
	Public ReadOnly Property ModuliPtnExt() As Integer
		Get
			ModuliPtnExt = ModuliPtnExt_P
		End Get
	End Property
	Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean
		' The name must be switched before MyBase.Init, because ocldBase is cast to CLD15ELFA just
		' after it; a base data object of another type would make that cast throw.
		If strNomeDal = "BD__BASE" Then strNomeDal = "BD15ELFA"
		' The caller's bFiller1, strFiller1 and strFiller2 are ignored, and fixed values are
		' passed instead.
		MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
		oCldTabe = CType(ocldBase, CLD15ELFA)
		oCldTabe.Init(oApp)
		Return True
	End Function
	Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
		Try
			strActLog = oCldTabe.GetSettingBus("BS15ELFA", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
			' A blank setting means the per-program option is unset, and logging then follows the
			' application-wide ScriviActlogD flag, with "-1" turning it on.
			If strActLog = " " Then If oApp.ScriviActlogD Then strActLog = "-1"
			strActLogProg = "BS15ELFA"
			strActLogNomOggLog = "hhtestatafatture"
			strActLogDesLog = oApp.Tr(Me, 128058229647864100, "dati relativi all'abbinamento prezzi/gradi")
			' New invoice header rows get the current company code without the user entering it.
			ds.Tables("hhtestatafatture").Columns("codditt").DefaultValue = strDittaCorrente
		Catch ex As Exception
			GestErr(ex, Me, "")
		End Try
	End Sub
	Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
		Dim strTmp As String
		Dim oMethodInf As System.Reflection.MethodInfo
		Dim arrParam(1) As Object
		strTmp = ""
		Try
			' A cell that fails CheckCellaShort throws, so GestErr reports it and no
			' column-specific handler runs.
			If Not CheckCellaShort(e, strTmp) Then Throw New NTSException(strTmp)
			' GetMethod(String) finds only public methods, so a handler must be public and named
			' in lowercase, for example BeforeColUpdate_gp_codart for column GP_CODART.
			oMethodInf = Me.GetType.GetMethod("BeforeColUpdate_" & e.Column.ColumnName.ToLower)
			If Not oMethodInf Is Nothing Then
				arrParam(0) = sender
				arrParam(1) = e
				oMethodInf.Invoke(Me, arrParam)
			End If
		Catch ex As Exception
			GestErr(ex, Me, "")
		End Try
	End Sub
	Public Overridable Function BeforeColUpdate_gp_codart(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
		Dim strErr As String = ""
		Dim bRet As Boolean = True
		Try
			Dim strDescr As String
			strDescr = ""
			If e.ProposedValue.ToString().Trim() <> "" Then
				' Codes are stored in upper case, so "ab12" becomes "AB12" before the lookup.
				If e.ProposedValue.ToString() <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
				' ValCodiceDb checks the code in the ARTICO table and fills strDescr with its
				' description when it is found.
				bRet = oCldTabe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, Nothing, "", "", "")
				If Not bRet Then
					ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127792254860934700, "Codice articolo |" & e.ProposedValue.ToString & "| non corretto")))
					' Setting the proposed value back to the row's current value cancels the edit,
					' so the bad code never reaches the row.
					e.ProposedValue = e.Row(e.Column.ColumnName)
					bRet = False
					Return bRet
				End If
			End If
			' The description is written on every accepted change. An empty code clears it.
			e.Row("gp_descr") = strDescr
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
	Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
		Dim oMethodInf As System.Reflection.MethodInfo
		Dim arrParam(1) As Object
		Try
			' Uses the same name-based dispatch as BeforeColUpdate, but with no cell check first.
			oMethodInf = Me.GetType.GetMethod("AfterColUpdate_" & e.Column.ColumnName.ToLower)
			If Not oMethodInf Is Nothing Then
				arrParam(0) = sender
				arrParam(1) = e
				oMethodInf.Invoke(Me, arrParam)
			End If
		Catch ex As Exception
			GestErr(ex, Me, "")
		End Try
	End Sub
	Public Overrides Function TestPreSalva() As Boolean
		Dim i As Integer = 0, nTot As Integer, bRet As Boolean = True
		Dim dr As DataRow()
        Try
            ' Only added rows and the current version of modified rows are checked; unchanged and
            ' deleted rows are skipped.
            dr = dsShared.Tables("hhprzgrado").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            nTot = dr.Length - 1
            ' The loop stops at the first failing row, so only one message is raised per save
            ' attempt.
            For i = 0 To nTot
                If dr(i)("gp_codart").ToString.Trim = "" Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187581, "Inserire un codice articolo valido.")))
                    bRet = False
                    Exit For
                End If
                ' A row is rejected when CheckRecordEsistente reports a matching record for this
                ' company.
                If oCldTabe.CheckRecordEsistente(strDittaCorrente, dr(i)) Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187583, "Record già presente con queste caratteristiche")))
                    bRet = False
                    Exit For
                End If
			Next i
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
	Public Overridable Function edConto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
		Dim bRet As Boolean = False
		Try
			' Zero means no grower code, which is valid and clears the description.
			If nCod = 0 Then
				strDescr = ""
				bRet = True
			Else
				If Not oCldTabe.ValCodiceDb(nCod.ToString, strDittaCorrente, "ANAGRAF", "N", strDescr, Nothing, "", "", "") Then
					strErr = oApp.Tr(Me, 128846877415886048, "Codice conferente non corretto")
					bRet = False
				Else
					bRet = True
				End If
			End If
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
	Public Overridable Function Elabora(ByVal Anno As Integer, ByVal Acconto As String, ByVal bAccontiAnnoPrecedente As Boolean, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal DataFattura As Date, ByRef NumeroFatture As Integer) As Boolean
		Dim i As Integer = 0
		Dim bRet As Boolean = True
		Try
			Dim oEvent As NTSEventArgs = Nothing
			' Existing invoices for the same year, payment on account and member range lead to a
			' yes/no question. "NO" returns True without processing; any other answer goes on and
			' reprocesses.
			If oCldTabe.EsisteFattura(strDittaCorrente, Anno, Acconto, DaSocio, ASocio) Then
				oEvent = New NTSEventArgs("MSG_YESNO", "Attenzione fatture per l'anno vendemmia e per l'acconto già esistenti. " & vbCrLf & "Rielaborare le fatture per i soci selezionati?")
				ThrowRemoteEvent(oEvent)
				Select Case oEvent.RetValue
					Case "NO"
						Return True
					Case "YES"
				End Select
			End If
			' NumeroFatture is passed by reference, so the caller gets the value the data object
			' sets.
			bRet = oCldTabe.Elabora(strDittaCorrente, Anno, Acconto, bAccontiAnnoPrecedente, DaSocio, ASocio, DataFattura, NumeroFatture)
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
	Public Overridable Function LeggeFatture(ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean
		Dim i As Integer = 0
		Dim bRet As Boolean = True
		Try
			Dim oEvent As NTSEventArgs = Nothing
			' The data object fills dsShared, the dataset this class shares with the screen.
			bRet = oCldTabe.LeggeFatture(strDittaCorrente, Anno, Acconto, DaSocio, ASocio, dsShared)
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
	#Region " Stampa Assegni "
	Public Overridable Function LeggeAssegni(ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean
		Dim i As Integer = 0
		Dim bRet As Boolean = True
		Try
			Dim oEvent As NTSEventArgs = Nothing
			bRet = oCldTabe.LeggeAssegni(strDittaCorrente, Anno, Acconto, DaSocio, ASocio)
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
	Public Overridable Function AggiornaNumeroAssegno(ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal PrimoNumero As Integer) As Boolean
		Dim i As Integer = 0
		Dim bRet As Boolean = True
		Try
			Dim oEvent As NTSEventArgs = Nothing
			' PrimoNumero is the starting number passed to the data object for the selected year,
			' payment on account and member range.
			bRet = oCldTabe.AggiornaNumeroAssegno(strDittaCorrente, Anno, Acconto, DaSocio, ASocio, PrimoNumero)
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
	#End Region
End Class

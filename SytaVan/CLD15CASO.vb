''' <summary>
''' Builds report rows and share-capital figures for members from grape deliveries stored in
''' movhhconf. EseguiElaborazione picks one aggregate query based on TipoStampa and writes each
''' result row into TTHHKGGR, numbered by a running counter. Type "3" then adds rows for productive
''' plots that have no deliveries. ElaboraQuote deletes and rebuilds the hhcapitalesociale rows for
''' a year and member range, and AggiornaStorico reads those rows to credit each quota to TABHHSOCI,
''' so it only sees what the last ElaboraQuote run wrote. Each of those two opens its own connection
''' and transaction and rolls back when a statement returns -1.
''' </summary>
Public Class CLD15CASO
	Inherits CLD__BASE

	''' <summary>
	''' Fills TTHHKGGR for this Instid. TipoStampa "1" sums deliveries by variety, grade and quality
	''' across members ContoDa to ContoA, with cu_conto fixed at 0. "2" sums the same way per member
	''' across the same members. "3" sums per member and variety only, then adds the vineyard area.
	''' </summary>
	Public Overridable Sub EseguiElaborazione(ByVal Instid As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String)
		'Attenzione: TABHHSOCI, TABHHCAPASOC e TABHHCAPASOC_ST devono avere anni e sottoconti coerenti (ovvero gestire i cambi di sottoconto)

		Dim sSQL As String = ""
		' Sequential tt_riga starting at 1. In type "3" the second pass keeps counting, so rows
		' for plots without deliveries are numbered after the delivery rows.
		Dim intRiga As Int32 = 0
		Dim strGruppo As String
		Dim intSuperficie As Integer
		Dim intRet As Integer

		Try
			' Type "1" has no join to anagra, so it selects 0 for cu_conto and blanks for the
			' member descriptions. This keeps its columns the same as type "2", and the same
			' insert loop serves both.
			If TipoStampa = "1" Then
				sSQL = "SELECT " & Instid & ", 0 AS cu_conto, cu_codart, cu_gradouva, cu_qualitauva, ' ' AS an_descr1, ' ' AS an_descr2, ar_descr, SUM(cu_netto) " & " AS Netto "
				sSQL = sSQL & "FROM movhhconf, artico "
				sSQL = sSQL & "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND movhhconf.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_codart = ar_codart" & " AND cu_anno = " & Anno & " AND cu_conto BETWEEN " & ContoDa & " AND " & ContoA
				' "T" means all qualities; any other value filters on that one quality. Type "3"
				' ignores Qualita entirely.
				If Qualita <> "T" Then sSQL = sSQL & " AND cu_qualitauva = " & CLN__STD.CStrSQL(Qualita)
				sSQL = sSQL & " GROUP BY cu_codart, cu_gradouva, cu_qualitauva, ar_descr;"
			End If
			If TipoStampa = "2" Then
				sSQL = "SELECT " & Instid & ", cu_conto, cu_codart, cu_gradouva, cu_qualitauva, an_descr1, an_descr2, ar_descr, SUM(cu_netto) AS Netto "
				sSQL = sSQL & "FROM movhhconf, artico, anagra "
				sSQL = sSQL & "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND movhhconf.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND anagra.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_codart = ar_codart AND cu_conto = an_conto" & " AND cu_anno = " & Anno & " AND cu_conto BETWEEN " & ContoDa & " AND " & ContoA
				If Qualita <> "T" Then sSQL = sSQL & " AND cu_qualitauva = " & CLN__STD.CStrSQL(Qualita)
				sSQL = sSQL & " GROUP BY cu_conto, cu_codart, cu_gradouva, cu_qualitauva, an_descr1, an_descr2, ar_descr;"
			End If
			' Grade and quality are left out of the grouping, so each row is one
			' member-and-variety total across all grades and qualities.
			If TipoStampa = "3" Then
				sSQL = "SELECT " & Instid & ", cu_conto, cu_codart, an_descr1, an_descr2, ar_descr, SUM(cu_netto) AS Netto "
				sSQL = sSQL & "FROM movhhconf, artico, anagra "
				sSQL = sSQL & "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND movhhconf.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND anagra.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_codart = ar_codart AND cu_conto = an_conto" & " AND cu_anno = " & Anno & " AND cu_conto BETWEEN " & ContoDa & " AND " & ContoA
				sSQL = sSQL & " GROUP BY cu_conto, cu_codart, an_descr1, an_descr2, ar_descr;"
			End If

			Dim dtbAggregazioni = OpenRecordset(sSQL)
			Dim rwTabAggr As DataRow

			If TipoStampa = "3" Then
				For Each rwTabAggr In dtbAggregazioni.Rows
					'Determina il gruppo di appartenenza: (S)Sagra, (C)Consumo, (P)Privato
					sSQL = "SELECT ar_hhgruppouva FROM ARTICO WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ar_codart=" & CLN__STD.CStrSQL(rwTabAggr("cu_codart"))
					Dim dtbGruppo = OpenRecordset(sSQL)
					' A delivery row is written only when exactly one article matches. With zero
					' or duplicate matches, that member and variety gets no row in this pass.
					If dtbGruppo.Rows.Count = 1 Then
						strGruppo = CLN__STD.NTSCStr(dtbGruppo.Rows(0).Item("ar_hhgruppouva"))
						' Groups C and S become D and take the documented area (SupDoc); every
						' other group, including an empty one, takes the total vineyard area
						' (SupTotale).
						If strGruppo = "C" Or strGruppo = "S" Then
							strGruppo = "D"
						Else
							strGruppo = "N"
						End If

						'Ripartizione superficie vitata --------------------------------------------------------------
						sSQL = "SELECT SUM(vs_supvitata) AS SupTotale, SUM(vs_supdoc) AS SupDoc "
						sSQL = sSQL & "FROM tabhhviso "
						sSQL = sSQL & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & _
							   " AND vs_codiceuva = " & CLN__STD.CStrSQL(rwTabAggr("cu_codart")) & _
							   " AND vs_produttivo = 'S' AND vs_conto = " & rwTabAggr("cu_conto") & ";"
						dtbGruppo = OpenRecordset(sSQL)
						' Reset for each row, so an area from the previous member never carries
						' over when the area query returns no row.
						intSuperficie = 0
						If dtbGruppo.Rows.Count > 0 Then
							If strGruppo = "D" Then
								intSuperficie = CLN__STD.NTSCInt(dtbGruppo.Rows(0).Item("SupDoc"))
							Else
								intSuperficie = CLN__STD.NTSCInt(dtbGruppo.Rows(0).Item("SupTotale"))
							End If
						End If
						intRiga += 1

						'Crea record -------------------------------------------------------
						sSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
						sSQL = sSQL & "VALUES (" & CLN__STD.CStrSQL(strDitta) & ", " & Instid & ", " & intRiga & ", " & rwTabAggr.Item("cu_conto") & ", " & CLN__STD.CStrSQL(rwTabAggr.Item("cu_codart")) & ", "
						' In type "3" tt_grado holds the vineyard area instead of a grade, and
						' tt_qualita is fixed to 'O'. For example, a group S variety with SupDoc
						' 4200 is stored with tt_grado 4200.
						sSQL = sSQL & CLN__STD.CDblSQL(intSuperficie) & ", 'O', " & CLN__STD.CStrSQL(rwTabAggr("an_descr1")) & ", "
						sSQL = sSQL & CLN__STD.CStrSQL(rwTabAggr("an_descr2")) & ", " & CLN__STD.CStrSQL(rwTabAggr.Item("ar_descr")) & ", " & CLN__STD.CDblSQL(rwTabAggr("Netto")) & ");"
						intRet = Execute(sSQL)

					End If
				Next

				'Aggiunge ciascun terreno presente in TABHHVISO, anche se non è presente in movhhconf
				sSQL = "SELECT * FROM TTHHKGGR WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & Instid & ";"
				dtbAggregazioni = OpenRecordset(sSQL)

				' Like the first pass, this area query sums only the company's productive plots.
				sSQL = "SELECT DISTINCT TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr, Sum(TABHHVISO.vs_supvitata) AS Area "
				sSQL = sSQL & "FROM (TABHHVISO INNER JOIN anagra ON TABHHVISO.vs_conto = anagra.an_conto) INNER JOIN artico ON TABHHVISO.vs_codiceuva = artico.ar_codart "
				sSQL = sSQL & "WHERE TABHHVISO.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND anagra.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND TABHHVISO.vs_produttivo = 'S' "
				sSQL = sSQL & "GROUP BY TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr;"

				Dim dtbTerreni = OpenRecordset(sSQL)
				For Each rwTerreno As DataRow In dtbTerreni.Rows
					' Filters the in-memory table on member number and quoted variety code. It
					' does not query the database again.
					Dim rwTabHHKGGR() As DataRow = dtbAggregazioni.Select("tt_conto = " & rwTerreno("vs_conto") & " AND tt_codart = " & _
																		  CLN__STD.CStrSQL(rwTerreno("vs_codiceuva")))

					' Only pairs with plots but no row yet are added, with netto 0 and the plot
					' area in tt_grado. For example, member 15 with productive plots of a variety
					' but no deliveries of it gets one row with netto 0.
					If rwTabHHKGGR.Length = 0 Then
						intRiga += 1

						'Crea record -------------------------------------------------------
						sSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
						sSQL = sSQL & "VALUES (" & CLN__STD.CStrSQL(strDitta) & ", " & Instid & ", " & intRiga & ", " & rwTerreno.Item("vs_conto") & ", " & CLN__STD.CStrSQL(rwTerreno.Item("vs_codiceuva")) & ", "
						sSQL = sSQL & CLN__STD.CDblSQL(rwTerreno.Item("Area")) & ", 'O', " & CLN__STD.CStrSQL(rwTerreno("an_descr1")) & ", "
						sSQL = sSQL & CLN__STD.CStrSQL(rwTerreno("an_descr2")) & ", " & CLN__STD.CStrSQL(rwTerreno.Item("ar_descr")) & ", " & CLN__STD.CDblSQL(0) & ");"
						intRet = Execute(sSQL)
					End If

				Next rwTerreno
			Else
				' Types "1" and "2" copy each aggregate row directly, keeping its real grade and
				' quality.
				For Each rwTabAggr In dtbAggregazioni.Rows
					intRiga += 1

					'Crea record -------------------------------------------------------
					sSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
					sSQL = sSQL & "VALUES (" & CLN__STD.CStrSQL(strDitta) & ", " & Instid & ", " & intRiga & ", " & rwTabAggr.Item("cu_conto") & ", " & CLN__STD.CStrSQL(rwTabAggr.Item("cu_codart")) & ", "
					sSQL = sSQL & CLN__STD.CDblSQL(rwTabAggr.Item("cu_gradouva")) & ", " & CLN__STD.CStrSQL(rwTabAggr.Item("cu_qualitauva")) & ", " & CLN__STD.CStrSQL(rwTabAggr("an_descr1")) & ", "
					sSQL = sSQL & CLN__STD.CStrSQL(rwTabAggr("an_descr2")) & ", " & CLN__STD.CStrSQL(rwTabAggr.Item("ar_descr")) & ", " & CLN__STD.CDblSQL(rwTabAggr("Netto")) & ");"

					intRet = Execute(sSQL)
				Next
			End If

		Catch objErr As Exception
			' No transaction is used in this method, so rows inserted before an error stay in
			' TTHHKGGR. GestErr receives the SQL text that was being built or run.
			CLN__STD.GestErr(objErr, Me, sSQL)
		End Try

	End Sub


	''' <summary>
	''' Replaces the quota rows for the year and member range. Each member's quota is their total
	''' delivered kg for the year times EuroKG.
	''' </summary>
	Public Overridable Function ElaboraQuote(ByVal strDitta As String, ByVal Anno As Integer, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal Sottoconto As Integer, ByVal EuroKG As Decimal) As Boolean
		'Cancella e ricalcola la tabella hhcapitalesociale
		Dim strSQL As String = ""
		Dim blnRit As Boolean = False
		Dim curTotale As Decimal
		Dim intRet As Integer = 0
		Dim Cn As Common.DbConnection = Nothing
		Dim dtbSoci, dtbKg As DataTable
		Dim rwSocio, rwKg As DataRow

		curTotale = 0

		Try
			Cn = ApriDB()
			' The delete and every insert share this transaction, so a failure part-way restores
			' the previous quota rows.
			ApriTrans(Cn)

			'Cancella il piano 
			strSQL = "DELETE FROM hhcapitalesociale WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cs_anno=" & Anno.ToString & _
					 " AND cs_conto BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
			intRet = Execute(strSQL, , Cn)
			' Only -1 counts as failure. The exception thrown here is caught below, reported
			' through GestErr, and the function returns False.
			If intRet = -1 Then
				If IsInTrans Then AnnullaTrans()
				Cn.Close()
				Throw New NTSException(oApp.Tr(Me, 1277912213085941212, "Si è verificato un errore in fase di cancellazione quote capitale sociale: Elaborazione interrotta."))
			End If

			'Ricalcola le quote
			strSQL = "SELECT * FROM TABHHSOCI WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND an_conto BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
			dtbSoci = OpenRecordset(strSQL, , Cn)
			For Each rwSocio In dtbSoci.Rows

				strSQL = "SELECT * FROM movhhconf WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_anno=" & Anno.ToString & _
						 " and cu_conto=" & CLN__STD.NTSCInt(rwSocio.Item("an_conto")).ToString & " ORDER BY cu_codart"
				dtbKg = OpenRecordset(strSQL, , Cn)

				'Somma il netto conferito
				curTotale = 0
				For Each rwKg In dtbKg.Rows
					curTotale = curTotale + CLN__STD.NTSCDec(rwKg.Item("cu_netto"))
				Next

				'Moltiplica i kg per l'importo al kg
				Dim curNetto As Decimal = System.Math.Round(curTotale * EuroKG, 2, MidpointRounding.AwayFromZero)

				'Inserisce l'importo
				strSQL = "INSERT INTO hhcapitalesociale (codditt, cs_conto, cs_anno, cs_kg, cs_eurokg, cs_quota, cs_codsc)"
				strSQL = strSQL & "VALUES (" & CLN__STD.CStrSQL(strDitta)
				strSQL = strSQL & ", " & CLN__STD.NTSCInt(rwSocio.Item("an_conto")).ToString
				strSQL = strSQL & ", " & Anno.ToString
				strSQL = strSQL & ", " & CLN__STD.CDblSQL(curTotale)
				strSQL = strSQL & ", " & CLN__STD.CDblSQL(EuroKG)
				strSQL = strSQL & ", " & CLN__STD.CDblSQL(curNetto)
				' The same Sottoconto is stored in cs_codsc for every member in the run.
				strSQL = strSQL & ", " & Sottoconto.ToString
				strSQL = strSQL & ")"

				intRet = Execute(strSQL, , Cn)
				If intRet = -1 Then
					If IsInTrans Then AnnullaTrans()
					Cn.Close()
					Throw New NTSException(oApp.Tr(Me, 1277912213085941221, "Si è verificato un errore in fase di inserimento quota capitale sociale: Elaborazione interrotta."))
				End If

			Next rwSocio

			' Committed only after every member has been inserted.
			ChiudiTrans()
			Cn.Close()
			blnRit = True
		Catch objErr As Exception
			If IsInTrans Then AnnullaTrans()
			If Cn IsNot Nothing Then Cn.Close()
			CLN__STD.GestErr(objErr, Me, strSQL)
			blnRit = False
		End Try

		Return blnRit
	End Function


	''' <summary>
	''' Credits each quota from hhcapitalesociale for the year and member range to the matching
	''' TABHHSOCI member. It sets the year's quota and adds it to the accumulated capital. Running
	''' it twice for the same year adds the quotas twice.
	''' </summary>
	Public Overridable Function AggiornaStorico(ByVal strDitta As String, ByVal Anno As Integer, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal Sottoconto As Integer, ByVal EuroKG As Decimal) As Boolean
		'Modifica la tabHHSoci, aggiungendo la quota alla capitalizzazione.
		Dim strSQL As String = ""
		Dim blnRit As Boolean = False
		Dim intRet As Integer = 0
		Dim Cn As Common.DbConnection = Nothing
		Dim dtbCapSociale As DataTable
		Dim rwCapSociale As DataRow

		Try
			Cn = ApriDB()
			ApriTrans(Cn)

			'Recupera gli importi nuovi
			strSQL = "SELECT * FROM HHCAPITALESOCIALE WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cs_anno=" & Anno.ToString & _
					 " AND cs_conto BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
			dtbCapSociale = OpenRecordset(strSQL, , Cn)
			For Each rwCapSociale In dtbCapSociale.Rows
				'Memorizzazione ultima quota versata
				strSQL = "UPDATE TABHHSOCI "
				strSQL = strSQL & "SET an_quotaanno = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(rwCapSociale.Item("cs_quota")))
				' ISNULL treats missing capital as 0. For example, an_capsoc 500.00 plus a quota
				' of 105.05 gives 605.05, and NULL plus 105.05 gives 105.05.
				strSQL = strSQL & ", an_capsoc = ISNULL(an_capsoc, 0) + " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(rwCapSociale.Item("cs_quota")))
				strSQL = strSQL & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
				strSQL = strSQL & " AND an_conto = " & CLN__STD.NTSCDec(rwCapSociale.Item("cs_conto")).ToString

				intRet = Execute(strSQL, , Cn)
				' Only -1 stops the run. An update that matches no member is not treated as a
				' failure.
				If intRet = -1 Then
					If IsInTrans Then AnnullaTrans()
					Cn.Close()
					Throw New NTSException(oApp.Tr(Me, 1277912213085941227, "Si è verificato un errore in fase di aggiornamento quota capitale sociale: Elaborazione interrotta."))
				End If

			Next rwCapSociale

			' All member updates are committed together, or none are if any of them failed.
			ChiudiTrans()
			Cn.Close()
			blnRit = True
		Catch objErr As Exception
			If IsInTrans Then AnnullaTrans()
			If Cn IsNot Nothing Then Cn.Close()
			CLN__STD.GestErr(objErr, Me, strSQL)
			blnRit = False
		End Try

		Return blnRit
	End Function


End Class

''' <summary>
''' Entity of the members' invoices (BE15FASO, used by FRM15FASO): the invoice headers of table
''' HHTESTATAFATTURE of the company (opened, edited and saved by the base entity) and the invoices
''' of a year, advance and member range for printing.
''' </summary>
Public Class CLE15FASO
	Inherits CLE__BASE
	Public oCldTabe As CLD15FASO
	' The invoices read for printing (LeggeFatture); the grid's rows stay in MyBase.dsShared, which Salva and Ripristina use.
	Public Shadows dsShared As DataSet

	Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean
		If strNomeDal = "BD__BASE" Then strNomeDal = "BD15FASO"
		MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
		oCldTabe = CType(ocldBase, CLD15FASO)
		oCldTabe.Init(oApp)
		Return True
	End Function

	Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
		Try
			strActLog = oCldTabe.GetSettingBus("BS15FASO", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
			If strActLog = " " Then If oApp.ScriviActlogD Then strActLog = "-1"
			strActLogProg = "BS15FASO"
			strActLogNomOggLog = "hhtestatafatture"
			strActLogDesLog = oApp.Tr(Me, 128058229647864100, "dati relativi alle fatture soci")
			ds.Tables("hhtestatafatture").Columns("codditt").DefaultValue = strDittaCorrente
		Catch ex As Exception
			GestErr(ex, Me, "")
		End Try
	End Sub

	''' <summary>dsShared gets the invoices of year Anno and advance Acconto of members DaSocio to ASocio.</summary>
	Public Overridable Function LeggeFatture(ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean
		Dim bRet As Boolean = True
		Try
			bRet = oCldTabe.LeggeFatture(strDittaCorrente, Anno, Acconto, DaSocio, ASocio, dsShared)
		Catch ex As Exception
			GestErr(ex, Me, "")
			bRet = False
		End Try
		Return bRet
	End Function
End Class

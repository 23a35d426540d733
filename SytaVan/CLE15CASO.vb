' Form-level logic for one program module: it validates codes and amounts typed by the user and
' hands processing requests to its data layer. Init must run first, because it binds oCldTabe and
' every other method uses it. Each data-layer call adds the current company code
' (strDittaCorrente). Exceptions are reported through GestErr and turned into a False result,
' except in CreazioneTabellaRiepilogo.
Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.Data.SqlTypes
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
Public Class CLE15CASO
	Inherits CLE__BASE

	''' <summary>
	''' Same object as ocldBase, typed as CLD15CASO. It is assigned and initialised in Init.
	''' </summary>
	Public oCldTabe As CLD15CASO

	''' <summary>
	''' Passed as the first argument to EseguiElaborazione when building the summary table.
	''' </summary>
	Public lIITT As Integer


	''' <summary>
	''' Moduli starts at 512 and the other Moduli* values start at 0. None of them has a setter in
	''' this class.
	''' </summary>
	Private Moduli_P As Integer = 512
	Public ReadOnly Property Moduli() As Integer
		Get
			Moduli = Moduli_P
		End Get
	End Property

	Private ModuliExt_P As Integer = 0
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

	''' <summary>
	''' The generic DAL name is replaced before the base Init runs, so the base sees BD15CASO. The
	''' caller's filler arguments are not forwarded: the base gets False and empty strings. The
	''' result is always True.
	''' </summary>
	Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean
		If strNomeDal = "BD__BASE" Then
			strNomeDal = "BD15CASO"
		End If

		MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")

		' Option Strict Off allows this implicit cast. If ocldBase is not a CLD15CASO, it throws
		' InvalidCastException at runtime.
		oCldTabe = ocldBase

		oCldTabe.Init(oApp)
		Return True
	End Function

	''' <summary>
	''' Only zero is rejected, with a translated message; 0.5 passes and clears strDescr.
	''' </summary>
	Public Overridable Function edEuroKg_Validated(ByVal nCod As Decimal, ByRef strDescr As String, ByRef strErr As String) As Boolean
		edEuroKg_Validated = False
		Try

			If nCod <> 0 Then

				strDescr = ""

				edEuroKg_Validated = True
			Else
				strErr = oApp.Tr(Me, 128846877415408000, "Inserire un importo diverso da zero.")
				edEuroKg_Validated = False
			End If

		Catch ex As Exception
			GestErr(ex, Me)
			edEuroKg_Validated = False
		End Try


	End Function

	''' <summary>
	''' Zero counts as "no code": the description is cleared and the code accepted. A nonzero code
	''' is looked up in ANAGRAF for the current company, and ValCodiceDb fills strDescr by
	''' reference.
	''' </summary>
	Public Overridable Function edConto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
		Dim bTrovato As Boolean

		edConto_Validated = False
		Try

			If nCod <> 0 Then

				bTrovato = oCldTabe.ValCodiceDb(nCod.ToString, strDittaCorrente, "ANAGRAF", "N", strDescr, Nothing, "", "", "")
				If bTrovato = False Then
					strErr = oApp.Tr(Me, 128846877415886048, "Codice conferente non corretto")
					edConto_Validated = False
					Exit Function
				End If

				edConto_Validated = True
			Else
				strDescr = ""

				edConto_Validated = True
			End If

		Catch ex As Exception
			GestErr(ex, Me)
			edConto_Validated = False
		End Try


	End Function

	''' <summary>
	''' Same rule as edConto_Validated, but the lookup uses ANAGRAS and a different error message.
	''' </summary>
	Public Overridable Function edSottoconto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
		Dim bTrovato As Boolean

		edSottoconto_Validated = False
		Try

			If nCod <> 0 Then

				bTrovato = oCldTabe.ValCodiceDb(nCod.ToString, strDittaCorrente, "ANAGRAS", "N", strDescr, Nothing, "", "", "")
				If bTrovato = False Then
					strErr = oApp.Tr(Me, 128846877415886084, "Codice sottoconto non corretto")
					edSottoconto_Validated = False
					Exit Function
				End If

				edSottoconto_Validated = True
			Else
				strDescr = ""

				edSottoconto_Validated = True
			End If

		Catch ex As Exception
			GestErr(ex, Me)
			edSottoconto_Validated = False
		End Try


	End Function

	''' <summary>
	''' No Try block, so data-layer exceptions reach the caller.
	''' </summary>
	Public Overridable Sub CreazioneTabellaRiepilogo(ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String)
		oCldTabe.EseguiElaborazione(lIITT, strDittaCorrente, TipoStampa, Anno, ContoDa, ContoA, Qualita)
	End Sub

	Public Overridable Function ElaboraQuote(ByVal Anno As Integer, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal Sottoconto As Integer, ByVal EuroKG As Decimal) As Boolean
		ElaboraQuote = False
		Try
			ElaboraQuote = oCldTabe.ElaboraQuote(strDittaCorrente, Anno, DaSocio, ASocio, Sottoconto, EuroKG)
		Catch ex As Exception
			GestErr(ex, Me)
			ElaboraQuote = False
		End Try
	End Function

	''' <summary>
	''' Same arguments as ElaboraQuote, passed to the data layer's AggiornaStorico.
	''' </summary>
	Public Overridable Function AggiornaStorico(ByVal Anno As Integer, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal Sottoconto As Integer, ByVal EuroKG As Decimal) As Boolean
		AggiornaStorico = False
		Try
			AggiornaStorico = oCldTabe.AggiornaStorico(strDittaCorrente, Anno, DaSocio, ASocio, Sottoconto, EuroKG)
		Catch ex As Exception
			GestErr(ex, Me)
			AggiornaStorico = False
		End Try
	End Function

End Class

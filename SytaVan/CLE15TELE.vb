' Serves the telematic register screen by passing requests to a CLD15TELE object and returning
' results or validation messages. Init must run first: it sets up the base class and then takes
' the base data object as oCldTele, which every later method uses. Each method catches its own
' exceptions and passes them to GestError. Depending on GestErrorCallThrow, the result is either
' thrown as an NTSException or raised as a remote event.
Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD

Public Class CLE15TELE
	Inherits CLE__BASE
	
	
	'UPGRADE_NOTE: oCldTele è stata aggiornata a CLDTELE. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Public oCldTele As CLD15TELE
	
	''' <summary>
	''' Fixed values. Nothing in this class assigns these fields again, so the read-only properties
	''' below always return them.
	''' </summary>
	Private Moduli_P As Integer = 548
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

		' Only the default name is replaced, so a name already set by a derived class is kept.
		If strNomeDal = "BD__BASE" Then strNomeDal = "BD15TELE"

		' init dell'ancestor
		MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)

		
		' With Option Strict Off this is an implicit narrowing conversion. If ocldBase is not a
		' CLD15TELE, it fails at run time and the exception leaves Init uncaught.
		oCldTele = ocldBase
		' Init del custom logic
		'UPGRADE_NOTE: L'oggetto oCldTele.Init non può essere impostato su Nothing. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="3E07BFEF-054F-43DA-9313-B0EAD3F79A71"'
		oCldTele.Init(oApp)
		
		Return True
	End Function
	
	'********************************************
	'	Procedure
	'********************************************
	Public Overridable Sub SbloccaMovimenti(ByVal Magazzino As Integer, ByVal Tipobf As Integer, ByVal datini As String, ByVal datfin As String)
		Try
			oCldTele.SbloccaMovimenti(Magazzino, Tipobf, datini, datfin)
		Catch ex As Exception
			' Chooses how the formatted error leaves the method: as a thrown exception or as a
			' remote event. In the second case execution continues after the Try block.
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
			End If
		End Try
	End Sub
	
	Public Overridable Function LeggiRegistro(ByVal Tracciato As String, ByRef Percorso As String) As Boolean
		Dim strSettore As String
		
		Try
			strSettore = ""
			
			' Only the TELEMATICO layout maps to a settings key. Any other value passes no key
			' name to the lookup.
			Select Case Tracciato
				Case "TELEMATICO"
					strSettore = "PercorsoTelematico"
			End Select
			
			' The two " " arguments act as fallbacks, so a path is always returned through the
			' ByRef parameter even when no setting is stored.
			Percorso = NTSCStr(oCldTele.GetSettingBus("BS15TELE", "Opzioni", ".", strSettore, " ", " ", oApp.Dir))
			Return True
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
			End If
		End Try
		
		' This line is reached after an error raised as a remote event, and the result is
		' False.
		Return False
	End Function
	
	Public Overridable Function ElaboraRegistroTelematico(ByVal Percorso As String, ByVal Visualizza As Boolean, ByVal Magazzino As Integer, ByVal tipobf As Integer, ByVal datini As String, ByVal datfin As String, ByRef ListaOperazioni As Collections.Generic.List(Of String), ByRef NomeLog As String, ByRef NomeTel As String) As Boolean
		
		Try
			' With Percorso "C:\Out", NomeTel becomes "C:\Out\telematico_" followed by eight
			' digits (day, month, year) and ".xml". NomeLog uses the same date format under the
			' application's ASC\Registri folder.
			NomeTel = Percorso & "\telematico_" & Today.ToString("ddMMyyyy") & ".xml"
			NomeLog = oApp.Dir & "\ASC\Registri\EsitiTelematico__" & Today.ToString("ddMMyyyy") & ".TXT"
			
			' Articles are grouped for the current company before the movements are generated.
			oCldTele.RaggruppaArticoli(strDittaCorrente)
			' Today is read again here to build the file name, so it matches NomeTel only if the
			' day does not change between these calls.
			oCldTele.GeneraMovimentiTelematico(strDittaCorrente, Percorso, Visualizza, strDittaCorrente, "telematico_" & Today.ToString("ddMMyyyy") & ".xml", Magazzino, tipobf, datini, datfin, ListaOperazioni)
			Return True
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
				' Reached only when the error was raised as a remote event. The caller then gets
				' False.
				ElaboraRegistroTelematico = False
			End If
		End Try
	End Function
	
	
	Public Overridable Function edTipobf_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
		Dim esito As Boolean
		Dim sArgo As String = ""
		Dim sOut As New DataTable
		
		Try
			
			' A zero code means no bill/invoice type. The description is cleared and the method
			' returns True.
			If NTSCInt(nCod) <> 0 Then
				' Looks the code up in TABTPBF for the current company. On success, sArgo holds
				' the description copied into strDescr.
				esito = oCldTele.ValCodiceDb(NTSCStr(nCod), strDittaCorrente, "TABTPBF", "N", sArgo, sOut, "", "", "")
				If esito = False Then
					strErr = oApp.Tr(Me, 128641511137031250, "Tipo bolla/fattura inesistente.")
					Return False
				Else
					strDescr = sArgo
				End If
			Else
				strDescr = ""
			End If
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
				Return False
			End If
		End Try
		
		Return True
	End Function
	
	Public Overridable Function edCodmaga_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
		Dim esito As Boolean
		Dim sArgo As String = ""
		Dim sOut As New DataTable
		
		Try
			
			' Follows the same rules as edTipobf_Validated: zero clears the description and is
			' accepted, and any other code must exist in TABMAGA.
			If NTSCInt(nCod) <> 0 Then
				esito = oCldTele.ValCodiceDb(NTSCStr(nCod), strDittaCorrente, "TABMAGA", "N", sArgo, sOut, "", "", "")
				If esito = False Then
					strErr = oApp.Tr(Me, 128641511137031250, "Codice magazzino inesistente.")
					Return False
				Else
					strDescr = sArgo
				End If
			Else
				strDescr = ""
			End If
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
			Else
				ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
				Return False
			End If
		End Try
		
		Return True
	End Function
End Class

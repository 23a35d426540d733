Imports SytaVan.CLN__STD

''' <summary>
''' Entity of the empties/deposit register prints (FRM15RVUO): checks the account and article
''' bounds and hands the work-table fills and the unlock of the movements to CLD15RVUO, adding
''' the print's instance id (lIITT) and the current company. Written for FRM15RVUO, which calls
''' it.
''' </summary>
Public Class CLE15RVUO
  Inherits CLE__BASE

  ''' <summary>
  ''' Typed view of ocldBase, assigned in Init; every database call of this class goes through it.
  ''' </summary>
  Public oCldRvuo As CLD15RVUO
  ''' <summary>
  ''' Passed as the first argument to both work-table fills. This class never assigns it, so it
  ''' stays 0 until a caller sets it.
  ''' </summary>
  Public lIITT As Integer

  Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
    ' Only the default data layer name is replaced, so a name set elsewhere is kept.
    If strNomeDal = "BD__BASE" Then strNomeDal = "BD15RVUO"
    MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
    ' Read after MyBase.Init and then initialised with oApp before any other method uses it.
    oCldRvuo = ocldBase
    oCldRvuo.Init(oApp)
    Return True
  End Function

  Public Overridable Function edConto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
    Try
      ' Zero means no account. It is valid and gets an empty description.
      If nCod = 0 Then
        strDescr = ""
        Return True
      End If
      ' The code is looked up in ANAGRA for the current company; on success strDescr receives its
      ' description.
      If Not oCldRvuo.ValCodiceDb(nCod.ToString, strDittaCorrente, "ANAGRA", "N", strDescr, Nothing) Then
        strErr = oApp.Tr(Me, 0, "Codice conto non corretto")
        Return False
      End If
      Return True
    Catch Exce As Exception
      ' With GestErrorCallThrow the error is rethrown; otherwise it is raised as a remote event
      ' and False is returned.
      If GestErrorCallThrow() Then Throw New NTSException(GestError(Exce, Me, "", oApp.InfoError, "", False))
      ThrowRemoteEvent(New NTSEventArgs("", GestError(Exce, Me, "", oApp.InfoError, "", False)))
      Return False
    End Try
  End Function

  Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean
    Try
      ' A blank or all-space code counts as no article.
      If sCod.Trim = "" Then
        strDescr = ""
        Return True
      End If
      If Not oCldRvuo.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, Nothing) Then
        strErr = oApp.Tr(Me, 0, "Codice articolo non corretto")
        Return False
      End If
      Return True
    Catch Exce As Exception
      If GestErrorCallThrow() Then Throw New NTSException(GestError(Exce, Me, "", oApp.InfoError, "", False))
      ThrowRemoteEvent(New NTSEventArgs("", GestError(Exce, Me, "", oApp.InfoError, "", False)))
      Return False
    End Try
  End Function

  Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As Date) As Boolean
    ' The company is taken from the caller here, while both fills use strDittaCorrente.
    Return oCldRvuo.SbloccaMovimenti(strDitta, DataSblocco)
  End Function

  Public Overridable Function InserDatiTTHH0(ByVal TipoStampa As String, ByVal datini As String, ByVal datfin As String) As Boolean
    ' Dates arrive as strings here but as Date values in InserDatiTTHH1.
    Return oCldRvuo.InserDatiTTHH0(lIITT, strDittaCorrente, TipoStampa, datini, datfin)
  End Function

  Public Overridable Function InserDatiTTHH1(ByVal tipoStampa As String, ByVal datini As Date, ByVal datfin As Date, ByVal daConto As Integer, ByVal aConto As Integer, ByVal daCodart As String, ByVal aCodart As String) As Boolean
    ' The account and article bounds are passed on without checks.
    Return oCldRvuo.InserDatiTTHH1(lIITT, strDittaCorrente, tipoStampa, datini, datfin, daConto, aConto, daCodart, aCodart)
  End Function
End Class

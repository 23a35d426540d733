' Adds a cellar-register engine on top of CLE__BASE, with the table work done by a CLD15HHRV data
' object. Init must run first, because it sets oCldHhrv, which every other method uses. Apri then
' records the company and hooks the shared table's column events. BeforeColUpdate and
' AfterColUpdate talk to each other through strPrevCelValue. The remaining methods pass their
' calls on to oCldHhrv and send any exception to GestErr.
Imports SytaVan.CLN__STD
Public Class CLE15HHRV
  Inherits CLE__BASE

  ' *******************************************************************************
  ' Oggetto accessorio associato all'engine
  ' *******************************************************************************
  Public oCldHhrv As CLD15HHRV
  ' *******************************************************************************
  ' Indice della tabella ITT
  ' *******************************************************************************
  Public lIITTrevi As Integer = 0
  ''' <summary>
  ''' These three flags are reloaded from the company settings on every InserDatiTTHH0 call, so any
  ''' value set from outside is overwritten there.
  ''' </summary>
  Public PDB_LeggeMovimentiCantina As Boolean = False
  Public PDB_RegistroTelematico As Boolean = False
  Public PDB_OperazioniTelematico As String = ""


  ''' <summary>
  ''' Moduli_P starts at 512 and the other counters start at 0, and nothing here changes them; the
  ''' read-only properties below only expose them.
  ''' </summary>
  Private Moduli_P As Integer = 512
  Private ModuliExt_P As Integer = 0

  Private ModuliSup_P As Integer = 0
  Private ModuliSupExt_P As Integer = 0
  Private ModuliPtn_P As Integer = 0
  Private ModuliPtnExt_P As Integer = 0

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

  ' *******************************************************************************
  ' Overload del metodo di inizializzazione
  ' *******************************************************************************
  Public Overloads Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, _
                                           ByVal strTabella As String, _
                                           ByVal bFiller1 As Boolean, _
                                           ByVal strFiller1 As String, _
                                           ByVal strFiller2 As String) As Boolean
    ' Only the default "BD__BASE" name is swapped before the parent Init runs; a name already set
    ' elsewhere is kept.
    If (strNomeDal = "BD__BASE") Then
      strNomeDal = "BD15HHRV"
    End If
    ' Chiamo l'Init del padre
    MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")

    ' CType throws if ocldBase is not a CLD15HHRV, and Init has no Try, so that error reaches the
    ' caller. The parent's return value is ignored, and the filler arguments are replaced by
    ' False, "" and "".
    oCldHhrv = CType(ocldBase, CLD15HHRV)
    '
    oCldHhrv.Init(oApp)

    ' Init completato regolarmente
    Return True
  End Function

  Public Overridable Sub ResetTable(ByVal NomeTabella As String, ByVal sTTID As String, ByVal lIITTid As Integer)
    Try
      oCldHhrv.ResetTable(NomeTabella, sTTID, lIITTid)
    Catch ex As Exception
      GestErr(ex, Me, "")
    End Try
  End Sub

  Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
    Try
      strDittaCorrente = strDitta
      ' The ds argument is not used. If strNomeTabella is not in dsShared, Tables() returns
      ' Nothing, the resulting error goes to GestErr and Apri returns False.
      AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf BeforeColUpdate
      AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf AfterColUpdate
      bHasChanges = False
      Return True
    Catch ex As Exception
      GestErr(ex, Me, "")
      Return False
    End Try
  End Function

  Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    Try
      ' A marker left by BeforeColUpdate means the value did not change. For example, writing "10"
      ' over "10" in column qta leaves "QTA;", which is removed here, so bHasChanges stays
      ' unchanged and no GRIAGG event is raised.
      If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
        strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
        Return
      End If
      bHasChanges = True
      ' The event payload is the table name and column name joined by "§".
      Dim evnt As NTSEventArgs = New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName)
      ThrowRemoteEvent(evnt)
      e.Row.EndEdit()
      e.Row.EndEdit()
    Catch ex As Exception
      GestErr(ex, Me, "")
    End Try
  End Sub

  Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    Dim strErr As String = ""
    Dim strFunction As String
    Dim fun As System.Reflection.MethodInfo
    Try
      ' When the value is the same, only the marker is added and the validation and per-column
      ' hooks are skipped.
      If ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
        strPrevCelValue += e.Column.ColumnName.ToUpper & ";"
        Return
      End If
      If Not CheckCellaShort(e, strErr) Then
        Throw New NTSException(oApp.Tr(Me, 128067822802778673, strErr))
      End If
      ' For a column named Qta, this looks up a public method BeforeColUpdate_qta. GetType returns
      ' the runtime type, so hooks declared in derived classes are found too; when there is no
      ' such method, nothing is called.
      strFunction = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
      fun = MyBase.GetType().GetMethod(strFunction)
      If Not fun Is Nothing Then fun.Invoke(Me, New Object() {sender, e})
    Catch ex As Exception
      GestErr(ex, Me, "")
    End Try
  End Sub

  Public Overridable Function VisDatiRvin(ByRef UltimaData As DateTime, ByRef UltimaRiga As Integer) As Boolean
    Dim bOk As Boolean = True
    Try
      ' Both values come from the current company's row with tb_coddibe=1, so Apri must have set
      ' strDittaCorrente first. The result is False only when an exception is raised.
      UltimaData = NTSCDate(oCldHhrv.GetCampoTabella("TABHHDIBE", "tb_progdatavinif", "codditt = " & CStrSQL(strDittaCorrente) & " AND tb_coddibe=1"))
      UltimaRiga = NTSCInt(oCldHhrv.GetCampoTabella("TABHHDIBE", "tb_progregvinif", "codditt = " & CStrSQL(strDittaCorrente) & " AND tb_coddibe=1"))
    Catch ex As Exception
      GestErr(ex, Me, "")
      bOk = False
    End Try
    Return bOk
  End Function

  Public Overridable Function InserDatiTTHH0(ByVal TipoStampa As String, ByVal anno As Integer, ByVal datini As String, ByVal datfin As String, ByRef articoli As Integer, ByRef trattati As Integer) As Boolean
    Try
      PDB_LeggeMovimentiCantina = CBool(oCldHhrv.GetSettingBusDitt(strDittaCorrente, "BS15HHRV", "Opzioni", ".", "PDB_LeggeMovimentiCantina", "0", " ", "0"))
      PDB_RegistroTelematico = CBool(oCldHhrv.GetSettingBusDitt(strDittaCorrente, "BS15HHRV", "Opzioni", ".", "PDB_RegistroTelematico", "0", " ", "0"))
      PDB_OperazioniTelematico = oCldHhrv.GetSettingBusDitt(strDittaCorrente, "BS15HHRV", "Opzioni", ".", "PDB_OperazioniTelematico", "", " ", "")
      ' The telematic register takes priority over cellar movements, and the standard register is
      ' used only when both flags are off. Only the telematic path receives the operations string.
      If PDB_RegistroTelematico Then
        oCldHhrv.InserDatiTelematico(lIITTrevi, strDittaCorrente, TipoStampa, anno, datini, datfin, articoli, trattati, PDB_OperazioniTelematico)
      Else
        If PDB_LeggeMovimentiCantina Then
          oCldHhrv.InserDatiMovCan(lIITTrevi, strDittaCorrente, TipoStampa, anno, datini, datfin, articoli, trattati)
        Else
          oCldHhrv.InserDatiTTHH0(lIITTrevi, strDittaCorrente, TipoStampa, anno, datini, datfin, articoli, trattati)
        End If
      End If
      Return True
    Catch ex As Exception
      GestErr(ex, Me, "")
      Return False
    End Try
  End Function

  ''' <summary>
  ''' On error this returns "0", which cannot be told apart from a real field value of "0".
  ''' </summary>
  Public Overridable Function getcampotabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String) As String
    Try
      Return oCldHhrv.GetCampoTabella(NomeTabella, NomeCampo, ClausolaWhere)
    Catch ex As Exception
      GestErr(ex, Me, "")
      Return "0"
    End Try
  End Function

  ''' <summary>
  ''' This uses the company passed as an argument, not strDittaCorrente, so it does not need Apri to
  ''' have run.
  ''' </summary>
  Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As DateTime) As Boolean
    Dim bOk As Boolean = False
    Try
      bOk = oCldHhrv.SbloccaMovimenti(strDitta, DataSblocco)
    Catch ex As Exception
      GestErr(ex, Me, "")
      bOk = False
    End Try
    Return bOk
  End Function
End Class

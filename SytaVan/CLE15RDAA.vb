' Validates collection centre, supplier and article codes against database tables, reads the
' deposit progressive counters, totals litres per rate, and writes movement rows in ten-day
' windows. All data access goes through oCld, which is taken from the base class in Init, so Init
' must run before any other method. LeggiProgressiviCauzione loads lNumdaa, and CreazioneMovimenti
' counts down from it, so the counters should be read first. In the validators and in movement
' creation, errors are either rethrown wrapped or raised as a remote event, depending on
' GestErrorCallThrow.
Imports SytaVan.CLN__STD

Public Class CLE15RDAA
  Inherits CLE__BASE
  '
  '	 Oggetti e strutture collegate al database
  ' ****************************************************************
  Public oCld As CLD15RDAA
  ''' <summary>
  ''' CreazioneMovimenti passes this value unchanged to every movement row it writes, so the caller
  ''' must set it beforehand.
  ''' </summary>
  Public lIITT As Integer

  '	 Variabili di Lavoro (ad uso interno tra piu' classi)
  ' ***************************************************************
  Public lProg As Integer = 0
  ''' <summary>
  ''' LeggiProgressiviCauzione loads this deposit counter, and CreazioneMovimenti uses it as the
  ''' starting value that it decrements.
  ''' </summary>
  Public lNumdaa As Integer = 0

  '	 Array di gestione strutture (ad uso interno tra piu' classi)
  ' *****************************************************************

  Private Structure StrutturaAliquota
    Dim dAliquota As Decimal
    Dim dHlitri As Decimal
  End Structure
  ''' <summary>
  ''' The array starts with one zeroed slot. Inserimento treats a zero dHlitri in slot 0 as empty
  ''' and grows the array by one slot for each new rate.
  ''' </summary>
  Private ArrayAliquota(0) As StrutturaAliquota
  ' ***************************************************************
  Private Moduli_P As Integer = 512
  Private ModuliExt_P As Integer = 0
  Private ModuliSup_P As Integer = 0
  Private ModuliSupExt_P As Integer = 0
  Private ModuliPtn_P As Integer = 0
  Private ModuliPtnExt_P As Integer = 0

  ' ***************************************************************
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
  '---------------------------------------------------------------
  Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
    ' Only the default data-layer name is replaced, so a name already set by a derived class is
    ' kept, and the swap happens before MyBase.Init is called.
    If strNomeDal = "BD__BASE" Then strNomeDal = "BD15RDAA"
    MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
    ' oCld is the typed reference to the base data object, read after the base Init and then
    ' initialised with oApp.
    oCld = ocldBase
    oCld.Init(oApp)
    Return True
  End Function

  Public Overridable Function edCentro_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean      'Blocco Campo 
    Dim bRet As Boolean = False

    Try
      ' A zero code means no centre and is accepted with an empty description, without any
      ' database lookup.
      If nCod = 0 Then
        strDescr = ""
        Return True
      End If
      ' On success ValCodiceDb fills strDescr. On failure strErr gets the translated message and
      ' the method returns False.
      If Not oCld.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABHHRA", "N", strDescr, Nothing) Then
        strErr = oApp.Tr(Me, 128846877415886000, "Codice centro raccolta non corretto")
        bRet = False
      Else
        bRet = True
      End If
    Catch Exce As Exception
      ' When GestErrorCallThrow is true, the exception propagates wrapped. Otherwise the error is
      ' raised as a remote event and the field is reported invalid.
      If GestErrorCallThrow() Then Throw New SOLNONEXException(GestError(Exce, Me, "", oApp.InfoError, "", False))
      ThrowRemoteEvent(New SOLNONEXEventArgs("", GestError(Exce, Me, "", oApp.InfoError, "", False)))
      Return False
    End Try
    Return bRet
  End Function

  Public Overridable Function edConto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean      'Blocco Campo 
    Dim bRet As Boolean = False

    Try
      If nCod = 0 Then
        strDescr = ""
        Return True
      End If
      ' Works like the centre check, but looks the code up in the ANAGRAF table.
      If Not oCld.ValCodiceDb(nCod.ToString, strDittaCorrente, "ANAGRAF", "N", strDescr, Nothing) Then
        strErr = oApp.Tr(Me, 128846877415886048, "Codice conferente non corretto")
        bRet = False
      Else
        bRet = True
      End If
    Catch Exce As Exception
      If GestErrorCallThrow() Then Throw New SOLNONEXException(GestError(Exce, Me, "", oApp.InfoError, "", False))
      ThrowRemoteEvent(New SOLNONEXEventArgs("", GestError(Exce, Me, "", oApp.InfoError, "", False)))
      Return False
    End Try
    Return bRet
  End Function

  Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean      'Blocco Campo 
    Dim bRet As Boolean = False

    Try
      ' Article codes are strings, so blank or whitespace-only input is the empty case, and the
      ' lookup passes "S" where the numeric codes pass "N".
      If sCod.Trim = "" Then
        strDescr = ""
        Return True
      End If

      If Not oCld.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, Nothing) Then
        strErr = oApp.Tr(Me, 128846877415886000, "Codice articolo non corretto")
        bRet = False
      Else
        bRet = True
      End If
    Catch Exce As Exception
      If GestErrorCallThrow() Then Throw New SOLNONEXException(GestError(Exce, Me, "", oApp.InfoError, "", False))
      ThrowRemoteEvent(New SOLNONEXEventArgs("", GestError(Exce, Me, "", oApp.InfoError, "", False)))
      Return False
    End Try
    Return bRet
  End Function


  Public Overridable Sub LeggiProgressiviCauzione()
    Dim dttLettureProgressiviCauzione As DataTable = Nothing
    oCld.LeggiProgressiviCauzione(strDittaCorrente, dttLettureProgressiviCauzione)
    ' Any result other than exactly one row, including a Nothing table, resets both counters to
    ' zero.
    If Not dttLettureProgressiviCauzione Is Nothing AndAlso dttLettureProgressiviCauzione.Rows.Count = 1 Then
      lProg = NTSCInt(dttLettureProgressiviCauzione.Rows(0).Item("tb_progdaa"))
      lNumdaa = NTSCInt(dttLettureProgressiviCauzione.Rows(0).Item("tb_numdaa"))
    Else
      lProg = 0
      lNumdaa = 0
    End If
  End Sub


  Public Overridable Sub Inserimento(ByVal dAliquota As Decimal, ByVal dHlitri As Decimal)
    Dim bNuovoElemento As Boolean
    Dim m As Integer
    Dim nDim As Integer

    ' Example: on an empty array, (10, 5) fills slot 0. Then (10, 3) adds to that slot, giving 8.
    ' Then (22, 4) matches no rate and is appended as slot 1.
    If ArrayAliquota(0).dHlitri = 0 Then
      bNuovoElemento = False
      ArrayAliquota(0).dAliquota = dAliquota
      ArrayAliquota(0).dHlitri = dHlitri
    Else
      bNuovoElemento = True
      ' The litres are added to every slot with an equal rate, because the loop doesn't stop at
      ' the first match.
      For m = 0 To UBound(ArrayAliquota)
        If ArrayAliquota(m).dAliquota = dAliquota Then
          ArrayAliquota(m).dHlitri += dHlitri
          bNuovoElemento = False
        End If
      Next
    End If
    If bNuovoElemento = True Then
      nDim = UBound(ArrayAliquota) + 1
      ReDim Preserve ArrayAliquota(nDim)
      ArrayAliquota(nDim).dAliquota = dAliquota
      ArrayAliquota(nDim).dHlitri = dHlitri
    End If

  End Sub

  Public Overridable Function CreazioneMovimenti(ByVal DataInizio As Date, ByVal DataFine As Date, ByVal Definitiva As Boolean) As Boolean
    Dim bRigaScritta As Boolean
    Dim Ris As Boolean
    Dim DtInizTMP As Date
    Dim MinNumdaa, MinAppoggio As Integer
    Dim NumDaa As Integer
    Dim UltimoProgressivo As Integer
    Dim rwSql As DataTable = Nothing
    Dim Parziale As String

    Ris = True
    UltimoProgressivo = 0
    MinNumdaa = 0
    NumDaa = 0
    MinAppoggio = 0
    Parziale = ""
    bRigaScritta = False
    Try

      ' MinNumdaa is the lowest number found in the whole date range, or zero when the query
      ' doesn't return exactly one row.
      oCld.LeggiPrimoDAA(strDittaCorrente, rwSql, DataInizio, DataFine)
      If Not rwSql Is Nothing AndAlso rwSql.Rows.Count = 1 Then
        MinNumdaa = NTSCInt(rwSql.Rows(0).Item("Minimo"))
      Else
        MinNumdaa = 0
      End If
      NumDaa = lNumdaa

      ' Windows are ten days long and follow one another, since each window's end becomes the next
      ' window's start.
      DtInizTMP = DateAdd("d", 10, DataInizio)
      DataFine = DataFine

      ' The loop runs only while the window end is before DataFine, so the last stretch up to
      ' DataFine isn't counted.
      While DtInizTMP < DataFine
        Parziale = DataInizio.ToShortDateString & "-" & DtInizTMP.ToShortDateString
        oCld.ContaDAA(strDittaCorrente, rwSql, DataInizio, DtInizTMP)
        ' Example: with lNumdaa 100, MinNumdaa 50 and a first window counting 7, NumDaa becomes
        ' 93, row 1 is written with 7, 50 and 93, and MinNumdaa moves to 57 for the next window.
        ' Windows with a zero count advance the dates without writing or numbering a row.
        If Not rwSql Is Nothing AndAlso rwSql.Rows.Count = 1 AndAlso NTSCInt(rwSql.Rows(0).Item("Numero")) > 0 Then
          MinAppoggio = NTSCInt(rwSql.Rows(0).Item("Numero"))
          NumDaa = NumDaa - MinAppoggio
          UltimoProgressivo = UltimoProgressivo + 1
          ' carico i nuovi movimenti
          oCld.Inserimento(strDittaCorrente, lIITT, UltimoProgressivo, DataInizio, DtInizTMP, MinAppoggio, MinNumdaa, NumDaa)
          MinNumdaa = MinNumdaa + MinAppoggio
          DataInizio = DtInizTMP
          DtInizTMP = DateAdd("d", 10, DtInizTMP)
          bRigaScritta = True
        Else
          DataInizio = DtInizTMP
          DtInizTMP = DateAdd("d", 10, DtInizTMP)
        End If
      End While
      ' Progressives are stored only in definitive mode and only if at least one row was written.
      ' DtInizTMP here is the first window end that reached DataFine.
      If Definitiva And bRigaScritta Then
        oCld.AggiornaProgressivi(strDittaCorrente, DtInizTMP, UltimoProgressivo, NumDaa)
      End If
      ' The result is False when no window produced a row, even if no error occurred.
      Ris = bRigaScritta
    Catch Exce As Exception
      If GestErrorCallThrow() Then Throw New SOLNONEXException(GestError(Exce, Me, "", oApp.InfoError, "", False))
      ThrowRemoteEvent(New SOLNONEXEventArgs("", GestError(Exce, Me, "", oApp.InfoError, "", False)))
      Ris = False
    End Try
    Return Ris
  End Function

  Public Overridable Function LeggiDataDef() As Date
    ' Dt keeps this fixed default unless oCld.LeggiDataDef assigns it.
    Dim Dt As New DateTime(1900, 1, 1)
    oCld.LeggiDataDef(strDittaCorrente, Dt)
    Return Dt
  End Function

End Class

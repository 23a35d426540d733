''' <summary>
''' Connects the user interface to CLD15STKG. Init selects the BD15STKG data layer name when none
''' other was set and casts the base data object to CLD15STKG. Three validators check account,
''' collection-centre and article codes through ValCodiceDb, returning the description and an error
''' text. CreazioneTabellaRiepilogo forwards the summary parameters together with lIITT and the
''' current company. Init must run first, because every other member uses oCld.
''' </summary>
Public Class CLE15STKG
    Inherits CLE__BASE

    ''' <summary>
    ''' Assigned in Init from ocldBase; it is Nothing until then.
    ''' </summary>
    Public oCld As CLD15STKG
    ''' <summary>
    ''' Passed as Instid to tag this run's TTHHKGGR rows; nothing here assigns it, so its value must
    ''' be set from outside.
    ''' </summary>
    Public lIITT As Integer

    Public ReadOnly Property Moduli As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    ''' <summary>
    ''' Fixed values exposed only through the read-only properties above.
    ''' </summary>
    Private Moduli_P As Integer = 512

    Public ReadOnly Property ModuliExt As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    Private ModuliExt_P As Integer = 0

    Public ReadOnly Property ModuliSup As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    Private ModuliSup_P As Integer = 0

    Public ReadOnly Property ModuliSupExt As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Private ModuliSupExt_P As Integer = 0

    Public ReadOnly Property ModuliPtn As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Private ModuliPtn_P As Integer = 0

    Public ReadOnly Property ModuliPtnExt As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    Private ModuliPtnExt_P As Integer = 0

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, strTabella As String, bFiller1 As Boolean, strFiller1 As String, strFiller2 As String) As Boolean
        ' Only the default name is replaced, so a derived class that set its own data layer name
        ' keeps it.
        If strNomeDal = "BD__BASE" Then
            strNomeDal = "BD15STKG"
        End If

        ' The filler arguments received are not forwarded; the base always gets False and empty
        ' strings.
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")

        oCld = CType(ocldBase, CLD15STKG)
        oCld.Init(oApp)

        Return True
    End Function

    Public Overridable Function edCentro_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Dim bValid As Boolean = False

        Try
            ' A zero code is accepted as empty with a blank description.
            If nCod = 0 Then
                strDescr = ""
                bValid = True
            Else
                ' Looks the number up in TABHHRA; on success strDescr receives the description,
                ' and on failure the translated message goes to strErr.
                If oCld.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABHHRA", "N", strDescr) = False Then
                    strErr = oApp.Tr(Me, 128846877415886000,
                                                   "Codice centro raccolta non corretto")
                    bValid = False
                Else
                    bValid = True
                End If
            End If
        Catch ex As Exception
            Call GestErr(ex, Me)
            ' Any exception is reported and the code treated as invalid.
            bValid = False
        End Try

        Return bValid
    End Function

    Public Overridable Function edConto_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Dim bValid As Boolean = False

        Try
            If nCod = 0 Then
                strDescr = ""
                bValid = True
            Else
                ' Same pattern against ANAGRAF for account codes.
                If oCld.ValCodiceDb(nCod.ToString, strDittaCorrente, "ANAGRAF", "N", strDescr) = False Then
                    strErr = oApp.Tr(Me, 128846877415886048,
                                                   "Codice conferente non corretto")
                    bValid = False
                Else
                    bValid = True
                End If
            End If
        Catch ex As Exception
            Call GestErr(ex, Me)
            bValid = False
        End Try

        Return bValid
    End Function

    Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Dim bValid As Boolean = False

        Try
            ' A blank or whitespace-only article code is accepted as empty.
            If sCod.Trim = "" Then
                strDescr = ""
                bValid = True
            Else
                ' Article codes are passed as text with "S", while numeric codes above pass "N".
                If oCld.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr) = False Then
                    strErr = oApp.Tr(Me, 128846877415886000,
                                                   "Codice articolo non corretto")
                    bValid = False
                Else
                    bValid = True
                End If
            End If
        Catch ex As Exception
            Call GestErr(ex, Me)
            bValid = False
        End Try

        Return bValid
    End Function

    Public Overridable Sub CreazioneTabellaRiepilogo(ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String,
                                    ByVal DaGrado As Decimal, ByVal AGrado As Decimal, ByVal GradoMedio As String, ByVal DaUva As String, ByVal AUva As String, ByVal DataInizio As Date, ByVal DataFine As Date)

        ' Uses lIITT as the instance id and strDittaCorrente as the company, so the rows produced
        ' belong to this object's run and company.
        oCld.EseguiElaborazione(lIITT, strDittaCorrente, TipoStampa, Anno, ContoDa, ContoA, Qualita, DaGrado, AGrado, GradoMedio, DaUva, AUva, DataInizio, DataFine)

    End Sub
End Class

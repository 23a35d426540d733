Imports SytaVan.CLN__STD

''' <summary>
''' Entity of the MCR register prints (FRM15HHRC): checks the warehouse and hands the fill of the
''' work tables (TTHHMMCR/TTHHRMCR through SPStampaMCR), their reset and the unlock of the
''' movements to CLD15HHRC, adding the print's instance id (lIITTrevf) and the current
''' company. Written for FRM15HHRC, which creates it as BE15HHRC.
''' </summary>
Public Class CLE15HHRC
    Inherits CLE__BASE

    Public oCldHhrc As CLD15HHRC
    Public lIITTrevf As Integer = 0

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15HHRC"
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
        oCldHhrc = CType(ocldBase, CLD15HHRC)
        oCldHhrc.Init(oApp)
        Return True
    End Function

    Public Overridable Function edMagaz_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Try
            strDescr = ""
            If nCod = 0 Then Return True
            If Not oCldHhrc.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABMAGA", "N", strDescr) Then
                strErr = oApp.Tr(Me, 0, "Codice magazzino |'" & nCod.ToString & "'| inesistente")
                Return False
            End If
            Return True
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function

    Public Overridable Function InserDatiTTHH0(ByVal TipoStampa As String, ByVal Magazzino As Integer, ByVal datini As String, ByVal datfin As String) As Boolean
        Try
            Return oCldHhrc.InserDatiTTHH0(lIITTrevf, strDittaCorrente, TipoStampa, Magazzino, datini, datfin)
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function

    Public Overridable Sub ResetTable(ByVal NomeTabella As String, ByVal sTTID As String, ByVal lIITTid As Integer)
        Try
            oCldHhrc.ResetTable(NomeTabella, sTTID, lIITTid)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As Date) As Boolean
        Try
            Return oCldHhrc.SbloccaMovimenti(strDitta, DataSblocco)
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function
End Class

' Looks up, in the SCONTI table, the six discount percentages valid on a given date for one
' article, account, promotion and pair of classes, and turns a unit price, quantity and chain of
' discounts into a rounded line value. The six percentages returned by CercaSconti match the six
' successive discounts CalcolaMMvalore takes, along with one further discount.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System
Imports BNORGSOR.ORGSOR3F
Imports BNMGDOCU.MGDOCU3F
Imports BNVEHHED.VEHHED3F
Imports BNORGSOR
Imports SytaVan.CLN__STD

Partial Public Class CLDVEHHED
    Inherits CLD__BASE

    ''' <summary>
    ''' Returns True on success, with all six outputs set, or zero when nothing matches; on an
    ''' exception it returns False and leaves the caller's variables unchanged.
    ''' </summary>
    Public Overridable Function CercaSconti(ByVal strCodart As String, ByVal lConto As Integer, ByVal nClasseart As Integer, ByVal nClassecli As Integer, ByVal nCodpromo As Integer, ByVal dtDatval As Date, ByRef dScont1 As Decimal, ByRef dScont2 As Decimal, ByRef dScont3 As Decimal, ByRef dScont4 As Decimal, ByRef dScont5 As Decimal, ByRef dScont6 As Decimal) As Boolean

        Dim strSQL As String = ""
        Dim rec As New DataTable
        Dim DBDinamico As System.Data.Common.DbConnection = Nothing
        Dim dsc1 As Decimal = 0
        Dim dsc2 As Decimal = 0
        Dim dsc3 As Decimal = 0
        Dim dsc4 As Decimal = 0
        Dim dsc5 As Decimal = 0
        Dim dsc6 As Decimal = 0

        Try
            DBDinamico = ApriDB(CLE__APP.DBTIPO.DBAZI)
            ApriTrans(DBDinamico)

            ' Every key must match exactly and the date must fall within so_datagg and so_datscad
            ' inclusive; if several rows qualify, only the first returned is used.
            strSQL = "SELECT so_scont1, so_scont2, so_scont3, so_scont4, so_scont5, so_scont6 from SCONTI where so_codart=" & CStrSQL(strCodart) & " and so_conto=" & lConto & " and so_codtpro=" & nCodpromo & " and so_clscan=" & nClassecli & " and so_clscar=" & nClasseart & " and so_datagg<=" & CDataSQL(dtDatval) & " and so_datscad>=" & CDataSQL(dtDatval)

            rec = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            If rec.Rows.Count > 0 Then
                ' A null so_scont1 leaves all six discounts at zero, even when the other columns
                ' hold values.
                If Not IsDBNull(rec.Rows(0).Item("so_scont1")) Then
                    dsc1 = NTSCDec(rec.Rows(0).Item("so_scont1"))
                    dsc2 = NTSCDec(rec.Rows(0).Item("so_scont2"))
                    dsc3 = NTSCDec(rec.Rows(0).Item("so_scont3"))
                    dsc4 = NTSCDec(rec.Rows(0).Item("so_scont4"))
                    dsc5 = NTSCDec(rec.Rows(0).Item("so_scont5"))
                    dsc6 = NTSCDec(rec.Rows(0).Item("so_scont6"))
                End If
            End If
            rec.Clear()

            ChiudiTrans()
            DBDinamico.Close()

            ' Outputs are written only after the query and close succeed, so a failure cannot
            ' leave them half-filled.
            dScont1 = dsc1
            dScont2 = dsc2
            dScont3 = dsc3
            dScont4 = dsc4
            dScont5 = dsc5
            dScont6 = dsc6
            CercaSconti = True

        Catch ex As Exception
            ' Rolls back only when a transaction is actually open, so a failure inside ApriDB does
            ' not attempt a rollback.
            If IsInTrans = True Then
                AnnullaTrans()
            End If
            If Not DBDinamico Is Nothing Then DBDinamico.Close()
            GestErr(ex, Me, "")
            CercaSconti = False
        End Try

    End Function

    Public Overridable Function CalcolaMMvalore(ByVal dPrezzo As Decimal, ByVal dQta As Decimal, ByVal dSc1 As Decimal, ByVal dSc2 As Decimal, ByVal dSc3 As Decimal, ByVal dsc4 As Decimal, ByVal dsc5 As Decimal, ByVal dsc6 As Decimal, ByVal dScT1 As Decimal) As Decimal
        Dim result As Decimal = 0
        Dim ValApp As Decimal = 0

        ' Discounts cascade, each taken from what remains: price 100 with 10% then 5% gives 100 ×
        ' 0.90 × 0.95 = 85.50, not 85.
        ValApp = ((dPrezzo * (1 - (dSc1 / 100))) * _
                                              (1 - (dSc2 / 100))) * _
                                              (1 - (dSc3 / 100)) * _
                                              (1 - (dsc4 / 100)) * _
                                              (1 - (dsc5 / 100)) * _
                                              (1 - (dsc6 / 100)) * _
                                              (1 - (dScT1 / 100))

        ' Quantity is applied before rounding to two decimals, using Math.Round's default
        ' round-half-to-even; 85.50 × 3 gives 256.50.
        result = System.Math.Round(ValApp * dQta, 2)

        Return result

    End Function

End Class

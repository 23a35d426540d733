Imports SytaVan
Imports Xunit

''' <summary>Entities created as the host creates them (NTSIstanziaDll, strNomeDal), on a fresh database.</summary>
Friend Module EntitaProva
    ''' <summary>
    ''' Builds any entity the way the host does, on a fresh database. It runs the seed statements,
    ''' derives the BN name from the BE one (BE15DICA gives BN15DICA) and calls Init with the main
    ''' table, late-bound through Object.
    ''' </summary>
    Public Function Entita(Of T)(ByVal strBE As String, ByVal strTabella As String, ByVal ParamArray strSql() As String) As T
        Dim oCld As CLD__BASE = NuovoDb()
        For Each s As String In strSql
            oCld.Execute(s)
        Next
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim o As Object = Nothing, strErr As String = ""
        Assert.True(NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN" & Mid(strBE, 3), strBE, o, strErr), strErr)
        Assert.True(o.Init(oApp, Nothing, Nothing, strTabella, False, "", ""))
        o.strDittaCorrente = "PROVA"
        Return CType(o, T)
    End Function

    Public Function Valore(ByVal o As CLE__BASE, ByVal strSql As String) As Object
        Return Valore(o.ocldBase, strSql)
    End Function

    ''' <summary>
    ''' Returns the first column of the first row; a query that returns no rows throws instead of
    ''' returning Nothing.
    ''' </summary>
    Public Function Valore(ByVal o As CLD__BASE, ByVal strSql As String) As Object
        Return o.OpenRecordset(strSql).Rows(0)(0)
    End Function

    ''' <summary>A control of a form (the designers declare them Friend).</summary>
    Public Function Ctl(ByVal frm As Form, ByVal strNome As String) As Object
        ' NonPublic is needed because the controls are Friend. An unknown name makes GetProperty
        ' return Nothing, and GetValue then fails.
        Return frm.GetType().GetProperty(strNome, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
    End Function
End Module

''' <summary>CLD15DICA + CLE15DICA: loading list (distinta di carico) from customer orders.</summary>
Public Class DICATests
    Private Shared Function Dica() As CLE15DICA
        ' Seeds two 'R' orders. Order 1 (customer 101, carrier 5) has a VINO1 and a VINO2 line,
        ' and order 2 (customer 102, no carrier) has one VINO1 line. No order is in a list yet
        ' (td_hhprogdis 0), and the list counter starts at 0.
        Return Entita(Of CLE15DICA)("BE15DICA", "TESTORD",
            "INSERT INTO anagra (codditt, an_conto, an_descr1) VALUES ('PROVA', 101, 'Cantina Rossi'), ('PROVA', 102, 'Enoteca Bianchi')",
            "INSERT INTO tabvett (codditt, tb_codvett, tb_desvett) VALUES ('PROVA', 5, 'Trasporti Verdi')",
            "INSERT INTO testord (codditt, td_tipork, td_anno, td_serie, td_numord, td_conto, td_datord, td_acuradi, td_vettor, td_hhprogdis, td_coddest) VALUES " &
            "('PROVA', 'R', 2026, 'A', 1, 101, '2026-12-01 00:00:00', 'V', 5, 0, 0), ('PROVA', 'R', 2026, 'A', 2, 102, '2026-12-02 00:00:00', 'M', 0, 0, 0)",
            "INSERT INTO movord (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga, mo_codart, mo_descr, mo_codhhcn, mo_colli, mo_coleva, mo_quant) VALUES " &
            "('PROVA', 'R', 2026, 'A', 1, 1, 'VINO1', 'Rosso', 10, 2, 0, 12), ('PROVA', 'R', 2026, 'A', 1, 2, 'VINO2', 'Bianco', 2500, 1, 0, 6), " &
            "('PROVA', 'R', 2026, 'A', 2, 1, 'VINO1', 'Rosso', 10, 1, 0, 6)",
            "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_pesolor) VALUES ('PROVA', 'VINO1', 'Rosso', 1.5), ('PROVA', 'VINO2', 'Bianco', 1.2)",
            "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_progcar) VALUES ('PROVA', 1, 0)")
    End Function

    <Fact>
    Public Sub ProvaThenDefinitiva()
        Dim o As CLE15DICA = Dica()
        Dim strCli As String = "", nCli As Integer
        Assert.True(o.EsisteImpegno("PROVA", "R", 2026, "A", 1, strCli, nCli))
        Assert.Equal("Cantina Rossi", strCli)
        Assert.Equal(101, nCli)
        ' The caller's WHERE clause is used as given, and the loaded rows carry decoded fields
        ' such as xx_vettor.
        Assert.True(o.CaricaImpegni(" WHERE codditt = 'PROVA' AND td_tipork = 'R'"))
        Dim dt As DataTable = o.dsShared.Tables("TESTORD")
        Assert.Equal("Trasporti Verdi", dt.Select("td_numord = 1")(0)("xx_vettor"))
        For Each r As DataRow In dt.Rows
            r("xx_flsel") = "S"
        Next
        ' trial print: work tables of instance 7 only
        o.lIIGedisc = 7
        Assert.True(o.ElaboraOrdini(True))
        Assert.True(o.bVettore AndAlso o.bMittente AndAlso Not o.bDestinatario)
        Assert.Equal(" - 2 - 1", o.strOrdini)
        Assert.Equal(2L, Valore(o, "SELECT COUNT(*) FROM tthhstdisc WHERE instid = 7"))
        ' Container 10 appears on both orders: 2 + 1 = 3 packages.
        Assert.Equal(3D, CDec(Valore(o, "SELECT tt_colli FROM tthhstimb WHERE tt_codhhcn = 10")))
        ' VINO1 over both orders: 12 + 6 = 18.
        Assert.Equal(18D, CDec(Valore(o, "SELECT tt_qta FROM tthhstvini WHERE tt_codhhar = 'VINO1'")))
        ' One label per order line, three in all; this table is not filtered by instid, which
        ' works because the database is fresh.
        Assert.Equal(3L, Valore(o, "SELECT COUNT(*) FROM tthhstetic"))
        ' 6 bottles of VINO2 at an ar_pesolor of 1.2 give 6 x 1.2 = 7.2, compared to three
        ' decimals.
        Assert.Equal(7.2, CDbl(Valore(o, "SELECT tt_peso FROM tthhstmiste WHERE tt_codart = 'VINO2'")), 3)
        Assert.True(o.ElaboraMista("V", 5))
        Assert.Equal("VINO212500", Valore(o, "SELECT tt_confronto FROM tthhstconf WHERE tt_confronto <> ''"))
        ' A trial print leaves every order outside any list.
        Assert.Equal(0L, Valore(o, "SELECT SUM(td_hhprogdis) FROM testord"))

        ' final print: list number 3 on the orders and in TABHHDIBE; reopened, then deleted
        o.NumDistinta = 3
        o.StampaDefinitiva = True
        ' A final print writes list number 3 onto the selected orders and into tb_progcar.
        Assert.True(o.ElaboraOrdini(False))
        Assert.Equal(3L, Valore(o, "SELECT tb_progcar FROM tabhhdibe"))
        Dim ds As DataSet = Nothing
        Assert.True(o.ApriDistinta(3, ds))
        Assert.Equal(2, ds.Tables("TESTORD").Select("xx_flsel = 'S'").Length)
        ' Deleting the list puts every order's td_hhprogdis back to 0.
        Assert.True(o.EliminaDistinta(3))
        Assert.Equal(0L, Valore(o, "SELECT SUM(td_hhprogdis) FROM testord"))
    End Sub

    <Fact>
    Public Sub SalvaDistintaAndMistakes()
        Dim o As CLE15DICA = Dica()
        Dim strCli As String = "", nCli As Integer
        ' an order that does not exist
        Assert.False(o.EsisteImpegno("PROVA", "R", 2026, "A", 99, strCli, nCli))
        ' only the selected order gets the list number; the list counter moves up, never down
        o.CaricaImpegni(" WHERE codditt = 'PROVA'")
        o.dsShared.Tables("TESTORD").Select("td_numord = 2")(0)("xx_flsel") = "S"
        o.NumDistinta = 4
        o.StampaDefinitiva = True
        ' SalvaDistinta writes NumDistinta only onto rows marked 'S'.
        Assert.True(o.SalvaDistinta(""))
        Assert.Equal(4L, Valore(o, "SELECT td_hhprogdis FROM testord WHERE td_numord = 2"))
        Assert.Equal(0L, Valore(o, "SELECT td_hhprogdis FROM testord WHERE td_numord = 1"))
        o.NumDistinta = 2
        ' Saving again with the lower number 2 leaves tb_progcar at 4.
        Assert.True(o.SalvaDistinta(""))
        Assert.Equal(4L, Valore(o, "SELECT tb_progcar FROM tabhhdibe"))
        ' a malformed filter from the caller comes back as the host's error
        Assert.Throws(Of NTSException)(Function() o.CaricaImpegni(" WHERE td_numord = "))
    End Sub
End Class

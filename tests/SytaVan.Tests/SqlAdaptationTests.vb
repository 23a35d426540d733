Imports SytaVan
Imports Xunit

''' <summary>The SQL Server forms the project's SQL uses, adapted for SQLite (statements taken from the project's code).</summary>
Public Class SqlAdaptationTests
    ''' <summary>
    ''' Adatta rewrites SQL Server syntax as text; here TOP n becomes a LIMIT n at the end of its
    ''' statement.
    ''' </summary>
    <Fact>
    Public Sub TopIsNullGetDateAndFunctions()
        ' CLD15MOCA
        Assert.Equal("SELECT tm_conto FROM testmag WHERE codditt = 'PROVA' AND tm_tipork = 'Z' LIMIT 1",
                     HostSql.Adatta("SELECT TOP 1 tm_conto FROM testmag WHERE codditt = 'PROVA' AND tm_tipork = 'Z'"))
        ' ISNULL becomes IFNULL only as a function call; the same characters inside a quoted
        ' literal are left alone.
        Assert.Equal("SELECT IFNULL(MAX(tm_numpar), 0) AS Ultimo FROM testmag WHERE tm_note = 'ISNULL('",
                     HostSql.Adatta("SELECT ISNULL(MAX(tm_numpar), 0) AS Ultimo FROM testmag WHERE tm_note = 'ISNULL('"))
        ' a TOP inside a subquery ends at its parenthesis
        Assert.Equal("SELECT a FROM t WHERE b = (SELECT b FROM u ORDER BY b LIMIT 1)",
                     HostSql.Adatta("SELECT a FROM t WHERE b = (SELECT TOP 1 b FROM u ORDER BY b)"))
        ' CLD15HHAS, CLD15TELE, CLD15HHRV
        Assert.Equal("SELECT 1 WHERE CAST(strftime('%Y', [mo_datcons]) AS INTEGER)= 2024",
                     HostSql.Adatta("SELECT 1 WHERE YEAR([mo_datcons])= 2024"))
        ' LEFT with arguments becomes substr(x, 1, n), while the LEFT of LEFT JOIN is kept.
        Assert.Equal("SELECT substr(tb_tipodocumento, 1, 4) FROM t LEFT JOIN u ON 1", HostSql.Adatta("SELECT LEFT(tb_tipodocumento, 4) FROM t LEFT JOIN u ON 1"))
        ' GETDATE() becomes SQLite's current local time.
        Assert.Equal("UPDATE t SET d = datetime('now', 'localtime')", HostSql.Adatta("UPDATE t SET d = GETDATE()"))
    End Sub

    <Fact>
    Public Sub DeleteWithoutFrom()
        ' CLD15ANCO, CLD15TELE
        Assert.Equal("DELETE FROM tabhhviso WHERE codditt = 'PROVA' AND vs_conto = 5", HostSql.Adatta("DELETE tabhhviso WHERE codditt = 'PROVA' AND vs_conto = 5"))
        ' SQL Server's DELETE table FROM table alias form becomes a plain DELETE FROM with the
        ' alias kept through AS. A DELETE without FROM gains one, and a statement that already has
        ' FROM is left unchanged.
        Assert.Equal("DELETE FROM TTHHREGISTRI AS TT WHERE TT.codditt = 'PROVA' AND instid = 1",
                     HostSql.Adatta("DELETE TTHHREGISTRI FROM TTHHREGISTRI TT WHERE TT.codditt = 'PROVA' AND instid = 1"))
        Assert.Equal("DELETE FROM hhcapitalesociale WHERE codditt = 'PROVA'", HostSql.Adatta("DELETE FROM hhcapitalesociale WHERE codditt = 'PROVA'"))
    End Sub

    ''' <summary>
    ''' In each UPDATE ... FROM rewrite, the original WHERE and the moved join conditions are each
    ''' wrapped in parentheses, so an OR in either cannot change how they combine. An aliased target
    ''' is renamed with AS, and SET columns qualified with the target lose their prefix, because
    ''' SQLite's UPDATE takes only bare column names there.
    ''' </summary>
    <Fact>
    Public Sub UpdateFromJoin()
        ' CLD15HHRC: the target leaves the FROM list, the join condition goes to WHERE
        Assert.Equal("UPDATE movmag SET mm_hhstarmcr = 'N' FROM testmag WHERE (testmag.codditt = movmag.codditt AND tm_numdoc = mm_numdoc) AND (movmag.codditt = 'PROVA')",
                     HostSql.Adatta("UPDATE movmag SET mm_hhstarmcr = 'N' FROM movmag INNER JOIN testmag ON testmag.codditt = movmag.codditt AND tm_numdoc = mm_numdoc WHERE movmag.codditt = 'PROVA'"))
        ' CLD15HHRV: FROM the target alone
        Assert.Equal("UPDATE MOVHHCANT SET mc_stampato = 'S' WHERE (MOVHHCANT.codditt = 'PROVA')",
                     HostSql.Adatta("UPDATE MOVHHCANT SET mc_stampato = 'S' FROM MOVHHCANT WHERE MOVHHCANT.codditt = 'PROVA'"))
        ' CLD15RECS: aliased target, qualified SET columns
        Assert.Equal("UPDATE TABHHVI AS T SET tb_obsoleto = S.tb_obsoleto FROM TABHHVISTO S WHERE (S.codditt = T.codditt) AND (S.codditt = 'PROVA')",
                     HostSql.Adatta("UPDATE TABHHVI SET TABHHVI.tb_obsoleto = S.tb_obsoleto FROM TABHHVI T INNER JOIN TABHHVISTO S ON S.codditt = T.codditt WHERE S.codditt = 'PROVA'"))

        ' CLD15HHRV (target in the middle of the joins), run on the database
        Dim oCld As CLD__BASE = NuovoDb()
        ' Only document 1 gets a keymag row, with causale 7, and tabcaum flags causale 7 with 'S'.
        oCld.Execute("INSERT INTO keymag (codditt, km_tipork, km_anno, km_serie, km_numdoc, km_riga, km_magaz, km_causale) VALUES ('PROVA', 'B', 2024, 'A', 1, 1, 1, 7)")
        oCld.Execute("INSERT INTO tabcaum (tb_codcaum, tb_hhstvinif) VALUES (7, 'S')")
        oCld.Execute("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_magaz, mm_hhstarvin) VALUES ('PROVA', 'B', 2024, 'A', 1, 1, 1, 'N'), ('PROVA', 'B', 2024, 'A', 2, 1, 1, 'N')")
        ' The target sits between the other joined tables, yet only document 1's row changes;
        ' Execute returns the number of rows changed, 1.
        Assert.Equal(1, oCld.Execute("UPDATE movmag SET mm_hhstarvin = 'S' FROM keymag INNER JOIN tabcaum ON km_causale = tb_codcaum INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz WHERE keymag.codditt = 'PROVA' AND tb_hhstvinif = 'S' AND movmag.mm_hhstarvin = 'N'"))
        Assert.Equal("S", oCld.OpenRecordset("SELECT mm_hhstarvin FROM movmag WHERE mm_numdoc = 1").Rows(0)(0))
        Assert.Equal("N", oCld.OpenRecordset("SELECT mm_hhstarvin FROM movmag WHERE mm_numdoc = 2").Rows(0)(0))

        ' CLD15TELE: WITH saldi AS (...) UPDATE ... FROM the target INNER JOIN saldi
        oCld.Execute("INSERT INTO keymag (codditt, km_tipork, km_anno, km_serie, km_numdoc, km_riga, km_magaz, km_codart, km_lotto, km_carscar) VALUES ('PROVA', 'B', 2024, 'A', 1, 1, 1, 'VINO', 7, -1), ('PROVA', 'B', 2024, 'A', 2, 1, 1, 'VINO', 7, 1)")
        ' Two statements separated by a semicolon run in one Execute.
        oCld.Execute("UPDATE movmag SET mm_quant = 10 WHERE mm_numdoc = 1; UPDATE movmag SET mm_quant = 25 WHERE mm_numdoc = 2")
        oCld.Execute("INSERT INTO tthhregistri (codditt, instid, tb_codart, tb_lotto, tb_precedente) VALUES ('PROVA', 3, 'VINO', 7, 100), ('PROVA', 3, 'VINO', 8, 100)")
        ' For lot 7 the balance is −1 × 10 + 1 × 25 = 15, so tb_precedente becomes 100 + 15 = 115.
        ' Lot 8 has no balance row, and the inner join leaves it at 100. Document 1's earlier
        ' keymag row has no article or lot, so its group matches nothing. The leading semicolon
        ' before WITH is accepted.
        Assert.Equal(1, oCld.Execute(";WITH saldi AS ( SELECT keymag.codditt, km_codart, km_lotto, SUM(km_carscar * mm_quant) AS mm_quant FROM keymag" &
            " INNER JOIN movmag ON km_numdoc = mm_numdoc AND km_anno = mm_anno AND km_serie = mm_serie AND km_tipork = mm_tipork AND km_riga = mm_riga AND keymag.codditt = movmag.codditt" &
            " WHERE km_magaz = 1 AND keymag.codditt = 'PROVA' GROUP BY keymag.codditt, km_codart, km_lotto) UPDATE TTHHREGISTRI SET tb_precedente = tb_precedente + mm_quant" &
            " FROM TTHHREGISTRI TT INNER JOIN saldi ON km_codart = tb_codart AND km_lotto = tb_lotto AND TT.codditt = saldi.codditt WHERE TT.codditt = 'PROVA' AND TT.instid = 3"))
        Assert.Equal(115D, CDec(oCld.OpenRecordset("SELECT tb_precedente FROM tthhregistri WHERE tb_lotto = 7").Rows(0)(0)))
        Assert.Equal(100D, CDec(oCld.OpenRecordset("SELECT tb_precedente FROM tthhregistri WHERE tb_lotto = 8").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub IfExistsElseAndBatches()
        Dim oCld As CLD__BASE = NuovoDb()
        ' CLE15DICA: the first row is inserted, the second time it is added to
        Dim strSQL As String = "IF EXISTS (SELECT tt_codhhcn FROM TTHHSTIMB WHERE instid = 1 AND codditt = 'PROVA' AND tt_codhhcn = 3) " &
                               "UPDATE TTHHSTIMB SET tt_colli = tt_colli + 4 WHERE instid = 1 AND codditt = 'PROVA' AND tt_codhhcn = 3 " &
                               "ELSE INSERT INTO TTHHSTIMB (codditt, instid, tt_codhhcn, tt_colli) VALUES ('PROVA', 1, 3, 4)"
        ' The first Execute finds no row and inserts tt_colli 4; the second finds the row and adds
        ' 4, giving 8.
        oCld.Execute(strSQL)
        oCld.Execute(strSQL)
        Assert.Equal(8, CInt(oCld.OpenRecordset("SELECT tt_colli FROM TTHHSTIMB").Rows(0)(0)))
        ' CLD15TELE: IF NOT EXISTS ... INSERT; then SELECT, in one batch read as a recordset
        Dim strLeggi As String = "IF NOT EXISTS(SELECT tb_codhhit FROM TABHHIT WHERE codditt = 'PROVA' AND tb_codhhit = 'X1') " &
                                 "INSERT INTO TABHHIT (codditt, tb_codhhit, tb_deshhit, tb_idinterno) VALUES ('PROVA', 'X1', 'Vino', 'X1'); " &
                                 "SELECT * FROM TABHHIT WHERE codditt = 'PROVA' AND tb_codhhit = 'X1'"
        ' The first read inserts X1 and returns it.
        Assert.Equal(1, oCld.OpenRecordset(strLeggi).Rows.Count)
        ' The second read skips the insert because the row exists, and still returns one row, not
        ' two.
        Assert.Equal(1, oCld.OpenRecordset(strLeggi).Rows.Count)
        ' CLD15RECS: IF EXISTS without ELSE
        Assert.Equal(0, oCld.Execute("IF EXISTS (SELECT tb_ultriga FROM TABHHVISTO WHERE codditt = 'PROVA') DELETE TABHHVISTO WHERE codditt = 'PROVA'"))
    End Sub

    ''' <summary>
    ''' Constructs that have no SQLite form raise NTSException. The message names the construct, or
    ''' for a stored procedure call its name, rather than giving a generic engine error.
    ''' </summary>
    <Fact>
    Public Sub WhatSQLiteCannotRunIsNamed()
        Dim oCld As CLD__BASE = NuovoDb()
        ' CLD15TELE, CLD15HHRV, CLD15HHRC
        Dim ex As NTSException = Assert.Throws(Of NTSException)(Function() oCld.Execute("DECLARE @IdTelematico varchar(30); SELECT @IdTelematico = ar_hhidtelematico FROM artico"))
        Assert.Contains("DECLARE", ex.Message)
        ex = Assert.Throws(Of NTSException)(Function() oCld.OpenRecordset("SELECT (SELECT RTRIM(tb_deshhvr) + '  ' FROM tabhhvr FOR XML PATH('')) AS Descrizione"))
        Assert.Contains("FOR XML", ex.Message)
        ex = Assert.Throws(Of NTSException)(Function() oCld.Execute("EXEC SPStampaMCR 'PROVA'"))
        Assert.Contains("EXEC", ex.Message)
        ' The stored procedure command is created from the factory of the BASEDATI database type.
        Dim cmd As Data.Common.DbCommand = oCld.GetFactory(CLE__APP.DBTIPO.BASEDATI).CreateCommand()
        cmd.CommandText = "spValidazioneArticoloTel"
        ex = Assert.Throws(Of NTSException)(Function() oCld.ExecuteSP(cmd))
        Assert.Contains("spValidazioneArticoloTel", ex.Message)
    End Sub

    ''' <summary>
    ''' Values formatted by CStrSQL, CDblSQL and CDataSQL must read back unchanged. Apostrophes and
    ''' double quotes inside strings survive, a decimal with four places comes back exact, and a
    ''' date with time compares equal in a WHERE.
    ''' </summary>
    <Fact>
    Public Sub FormattedValuesReadBackEqual()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim d As New Date(2024, 3, 15, 10, 20, 30)
        oCld.Execute("INSERT INTO hhtestatafatture (codditt, ft_anno, ft_codana, ft_descr1, ft_totale, ft_datdoc) VALUES (" &
                     CStrSQL("L'ORO") & ", 2024, 1, " & CStrSQL(CObj("Dell'Aquila ""Vini""")) & ", " & CDblSQL(-1234.5678D) & ", " & CDataSQL(d) & ")")
        ' CStrSQL of the number 7 gives a text value, so the row is found with codditt = '7'. A
        ' date without time stored through CDataSQL is caught by BETWEEN with the same day at both
        ' ends.
        oCld.Execute("INSERT INTO hhtestatafatture (codditt, ft_anno, ft_codana, ft_totale, ft_datdoc) VALUES (" &
                     CStrSQL(7) & ", 2024, 2, " & CDblSQL(CObj(0.5D)) & ", " & CDataSQL(CObj(d.Date)) & ")")
        Dim dt As DataTable = oCld.OpenRecordset("SELECT * FROM hhtestatafatture WHERE codditt = " & CStrSQL("L'ORO") & " AND ft_datdoc = " & CDataSQL(d))
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("Dell'Aquila ""Vini""", dt.Rows(0)("ft_descr1"))
        Assert.Equal(-1234.5678D, CDec(dt.Rows(0)("ft_totale")))
        Assert.Equal(d, dt.Rows(0)("ft_datdoc"))
        dt = oCld.OpenRecordset("SELECT * FROM hhtestatafatture WHERE codditt = '7' AND ft_datdoc BETWEEN " & CDataSQL(d.Date) & " AND " & CDataSQL(d.Date))
        Assert.Equal(0.5D, CDec(dt.Rows(0)("ft_totale")))
        Assert.Equal(d.Date, dt.Rows(0)("ft_datdoc"))
    End Sub
End Class

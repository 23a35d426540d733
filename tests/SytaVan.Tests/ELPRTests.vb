Imports SytaVan
Imports Xunit

''' <summary>CLD15ELPR + CLE15ELPR: price per grape grade (HHPRZGRADO) and pricing of the deliveries.</summary>
Public Class ELPRTests
    ''' <summary>
    ''' Every message raised through RemoteEvent, in order, checked by index in MistakesStopTheSave.
    ''' </summary>
    Private ReadOnly lMsg As New List(Of String)

    Private Function Elpr() As CLE15ELPR
        ' Delivery 1: member 101, quality O, grade 18, net 1000. Delivery 2: quality B, grade 16,
        ' net 500. Delivery 3: O, grade 25, net 100. Delivery 4 is contract work ('S').
        Dim o As CLE15ELPR = Entita(Of CLE15ELPR)("BE15ELPR", "hhprzgrado",
            "INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'MERLOT', 'Uva Merlot')",
            "INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_conto, cu_codart, cu_qualitauva, cu_gradouva, cu_netto, cu_flagcontolavoro) VALUES " &
            "('PROVA', 2026, 1, 1, 101, 'MERLOT', 'O', 18, 1000, 'N'), ('PROVA', 2026, 1, 2, 102, 'MERLOT', 'B', 16, 500, 'N'), " &
            "('PROVA', 2026, 1, 3, 102, 'MERLOT', 'O', 25, 100, 'N'), ('PROVA', 2026, 1, 4, 103, 'MERLOT', 'O', 18, 700, 'S')")
        AddHandler o.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        Return o
    End Function

    ''' <summary>
    ''' Adds a band with Nuovo, then fills its row. Each assignment runs the table's column checks.
    ''' </summary>
    Private Shared Function Fascia(ByVal o As CLE15ELPR, ByVal strCod As String, ByVal strQual As String, ByVal dDa As Decimal, ByVal dA As Decimal, ByVal dPrezzo As Decimal) As DataRow
        o.Nuovo()
        Dim dt As DataTable = o.dsShared.Tables("hhprzgrado")
        ' Nuovo appends the new row, so it is always the last one.
        Dim r As DataRow = dt.Rows(dt.Rows.Count - 1)
        r("gp_codart") = strCod
        r("gp_anno") = 2026
        r("gp_qualita") = strQual
        r("gp_da") = dDa
        r("gp_a") = dA
        r("gp_prezzo") = dPrezzo
        Return r
    End Function

    <Fact>
    Public Sub BandsThenElabora()
        Dim o As CLE15ELPR = Elpr()
        Dim ds As DataSet = Nothing
        Assert.True(o.Apri("PROVA", ds))
        ' The lower-case code is upper-cased, its description filled in, and gp_acconto defaults
        ' to "1".
        Dim r As DataRow = Fascia(o, "merlot", "O", 17, 20, 0.5D)
        Assert.Equal("MERLOT", r("gp_codart"))
        Assert.Equal("Uva Merlot", r("gp_descr"))
        Assert.Equal("1", r("gp_acconto"))
        Fascia(o, "MERLOT", "B", 15, 17, 0.4D)
        Assert.True(o.Salva(False))
        Assert.Equal(2L, Valore(o, "SELECT COUNT(*) FROM hhprzgrado WHERE codditt = 'PROVA'"))

        ' "vecchio" is there to show that Elabora clears the list; only one error is left
        ' afterwards.
        Dim lErr As New List(Of String) From {"vecchio"}
        Assert.True(o.Elabora(2026, "1", False, lErr))
        ' Delivery 1, grade 18, falls in band O 17-20 at 0.5: 0.5 x 1000 = 500.
        Assert.Equal(500D, CDec(Valore(o, "SELECT cu_totale1 FROM movhhconf WHERE cu_numreg = 1")))
        ' Delivery 2, grade 16, quality B, falls in band 15-17 and gets 0.4.
        Assert.Equal(0.4D, CDec(Valore(o, "SELECT cu_prezzo1 FROM movhhconf WHERE cu_numreg = 2")))
        ' grade 25 has no band; contract work (cu_flagcontolavoro 'S') is left out
        Assert.Equal({"Manca il prezzo del cod.uva MERLOT relativo al grado 25 qualità Ottima"}, lErr.ToArray())
        ' The contract-work delivery is not priced, so cu_prezzo1 stays NULL.
        Assert.True(IsDBNull(Valore(o, "SELECT cu_prezzo1 FROM movhhconf WHERE cu_numreg = 4")))
        ' by grade (montegradi): price x net x grade
        Assert.True(o.Elabora(2026, "1", True, lErr))
        ' By grade the total is 0.5 x 1000 x 18 = 9000.
        Assert.Equal(9000D, CDec(Valore(o, "SELECT cu_totale1 FROM movhhconf WHERE cu_numreg = 1")))
    End Sub

    <Fact>
    Public Sub MistakesStopTheSave()
        Dim o As CLE15ELPR = Elpr()
        Dim ds As DataSet = Nothing
        o.Apri("PROVA", ds)
        ' an unknown article is refused and the cell keeps its value
        Dim r As DataRow = Fascia(o, "NESSUNO", "O", 17, 20, 0.5D)
        ' The message shows the code upper-cased.
        Assert.Equal("Codice articolo NESSUNO non corretto", lMsg(0))
        ' A refused code leaves the new row's empty value in place.
        Assert.Equal("", r("gp_codart"))
        ' empty article
        Assert.False(o.Salva(False))
        Assert.Equal("Inserire un codice articolo valido.", lMsg(1))
        ' the same band twice
        r("gp_codart") = "MERLOT"
        Assert.True(o.Salva(False))
        ' Same article, year, quality and lower bound 17 as the saved band, only the upper bound
        ' and price differ, and the save refuses it as a duplicate.
        Fascia(o, "MERLOT", "O", 17, 19, 0.6D)
        Assert.False(o.Salva(False))
        Assert.Equal("Record già presente con queste caratteristiche", lMsg(2))
        ' an unknown article on a band that has one keeps its description
        r("gp_codart") = "NESSUNO"
        ' The refusal also leaves the earlier description in place.
        Assert.Equal("Uva Merlot", r("gp_descr"))
        ' a year with no deliveries
        Dim lErr As New List(Of String)
        ' With no deliveries Elabora still returns True and reports the problem in lErr.
        Assert.True(o.Elabora(2020, "S", False, lErr))
        Assert.Equal("Attenzione .... non esistono movimenti per l'anno indicato!", lErr(0))
    End Sub
End Class

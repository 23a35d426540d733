Imports SytaVan
Imports Xunit

''' <summary>CLE15HHVI (+ CLD15HHVI, written for it): the grape varieties table TABHHVI.</summary>
Public Class HHVITests
    ''' <summary>
    ''' Messages with an empty TipoEvento, collected by the handler set in Vitigni. Each test
    ''' instance gets a new list.
    ''' </summary>
    Private lMsg As New List(Of String)

    ''' <summary>
    ''' Seeds warehouses 1 and 2, MAF register 1 on warehouse 1 and register 3 on warehouse 2, and
    ''' variety 10 in warehouse 1.
    ''' </summary>
    Private Function Vitigni() As CLE15HHVI
        Dim o As CLE15HHVI = Entita(Of CLE15HHVI)("BE15HHVI", "TABHHVI",
            "INSERT INTO tabmaga (codditt, tb_codmaga, tb_desmaga) VALUES ('PROVA', 1, 'Cantina'), ('PROVA', 2, 'Deposito')",
            "INSERT INTO tabhhrm (codditt, tb_codhhrm, tb_codmaga, tb_deshhrm) VALUES ('PROVA', 1, 1, 'Registro uve'), ('PROVA', 3, 2, 'Registro deposito')",
            "INSERT INTO tabhhvi (codditt, tb_codhhvi, tb_codmaga, tb_codrmaf, tb_deshhvi, tb_obsoleto) VALUES ('PROVA', 10, 1, 1, 'Sangiovese', 'N')")
        AddHandler o.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) If e.TipoEvento = "" Then lMsg.Add(e.Message)
        Return o
    End Function

    <Fact>
    Public Sub ApriNuovoSalva()
        Dim o As CLE15HHVI = Vitigni()
        Dim ds As DataSet = Nothing
        Assert.True(o.Apri("PROVA", ds))
        Dim dt As DataTable = ds.Tables("TABHHVI")
        ' Apri fills the xx_ columns with the descriptions of the codes.
        Assert.Equal("Cantina", dt.Rows(0)("xx_codmaga"))
        Assert.Equal("Registro uve", dt.Rows(0)("xx_codrmaf"))
        o.Nuovo()
        Dim r As DataRow = dt.Rows(1)
        r("tb_codhhvi") = 11
        r("tb_codmaga") = 2
        r("tb_codrmaf") = 3
        r("tb_deshhvi") = "Trebbiano"
        ' The lookups follow the codes as they are set, before any save.
        Assert.Equal("Deposito", r("xx_codmaga"))
        Assert.Equal("Registro deposito", r("xx_codrmaf"))
        Assert.True(o.Salva(False))
        ' tb_obsoleto was never set, and it is saved as 'N'.
        Assert.Equal("Trebbiano|N", Valore(o, "SELECT tb_deshhvi || '|' || tb_obsoleto FROM tabhhvi WHERE codditt = 'PROVA' AND tb_codhhvi = 11 AND tb_codmaga = 2"))
        Assert.Empty(lMsg)
    End Sub

    <Fact>
    Public Sub RipristinaOneOfTwoChangedRows()
        Dim o As CLE15HHVI = Vitigni()
        Dim ds As DataSet = Nothing
        Assert.True(o.Apri("PROVA", ds))
        o.Nuovo()
        ds.Tables("TABHHVI").Rows(1)("tb_deshhvi") = "Trebbiano"
        ds.Tables("TABHHVI").Rows(0)("tb_deshhvi") = "Sangiovese grosso"
        ' Restores row 0 only. The new row 1 is still changed, so RecordIsChanged stays True.
        Assert.True(o.Ripristina(0, ""))
        Assert.True(o.RecordIsChanged())
    End Sub

    <Fact>
    Public Sub CodiciControllati()
        Dim o As CLE15HHVI = Vitigni()
        Dim ds As DataSet = Nothing
        Assert.True(o.Apri("PROVA", ds))
        o.Nuovo()
        Dim r As DataRow = ds.Tables("TABHHVI").Rows(1)
        r("tb_codmaga") = 1
        r("tb_codhhvi") = 10            ' variety 10 stands in warehouse 1 already
        r("tb_codmaga") = 9             ' no warehouse 9
        r("tb_codrmaf") = 3             ' register 3 belongs to warehouse 2
        ' Each refusal is raised as it happens, in the order the codes were set.
        Assert.Equal({"Il codice vitigno inserito è già stato utilizzato. Inserire un codice non utilizzato",
                      "Codice magazzino inesistente.", "Codice registro MAF inesistente."}, lMsg.ToArray())
        ' The refused 9 leaves the earlier warehouse 1 in place.
        Assert.Equal(1, CInt(r("tb_codmaga")))
        ' codes left at 0: the save stops with a message for each
        lMsg.Clear()
        Assert.False(o.Salva(False))
        Assert.Equal(2, lMsg.Count)
        ' Only the seeded variety is stored.
        Assert.Equal(1L, Valore(o, "SELECT COUNT(*) FROM tabhhvi"))
    End Sub
End Class

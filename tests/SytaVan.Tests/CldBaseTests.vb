Imports SytaVan
Imports Xunit

''' <summary>The host data layer's settings, numbering, code lookups and transactions.</summary>
Public Class CldBaseTests
    <Fact>
    Public Sub SettingsNumberingLookupsAndRollback()
        Dim oCld As CLD__BASE = NuovoDb()
        ' a setting not stored gives the last argument; one stored for the company is read back
        Assert.Equal(" ", oCld.GetSettingBus("BS15HHRA", "OPZIONI", ".", "ScriviActlog", "0", " ", " "))
        oCld.Execute("INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES ('PROVA', 'BS15MOCA', 'Opzioni', '.', 'PDB_TipoDocCaricoUVA', 'T')")
        Assert.Equal("T", oCld.GetSettingBusDitt("PROVA", "BS15MOCA", "Opzioni", ".", "PDB_TipoDocCaricoUVA", "Z", " ", "Z"))
        Assert.Equal("Z", oCld.GetSettingBusDitt("ALTRA", "BS15MOCA", "Opzioni", ".", "PDB_TipoDocCaricoUVA", "Z", " ", "Z"))

        ' numbering: none active reads 0; AggNuma advances past the number given and the one stored
        Assert.Equal(0, oCld.LegNuma("PROVA", "Z", "!", 2024, False))
        Assert.Equal(1, oCld.AggNuma("PROVA", "Z", "!", 2024, 0, True, True, ""))
        Assert.Equal(8, oCld.AggNuma("PROVA", "Z", "!", 2024, 7, True, True, ""))
        Assert.Equal(8, oCld.LegNuma("PROVA", "Z", "!", 2024, False))
        Assert.Equal(0, oCld.LegNuma("PROVA", "Z", "!", 2025, False))

        ' code lookups: numeric code, company, description; an unknown code gives False and ""
        oCld.Execute("INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra) VALUES ('PROVA', 12, 'Centro Nord')")
        oCld.Execute("INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 501, 'Rossi Mario', 'F')")
        Dim strDescr As String = "", dt As DataTable = Nothing
        Assert.True(oCld.ValCodiceDb("12", "PROVA", "TABHHRA", "N", strDescr, dt))
        Assert.Equal("Centro Nord", strDescr)
        Assert.False(oCld.ValCodiceDb("12", "ALTRA", "TABHHRA", "N", strDescr))
        Assert.Equal("", strDescr)
        Assert.True(oCld.ValCodiceDb("501", "PROVA", "ANAGRAF", "N", strDescr, Nothing, "", "", ""))
        Assert.False(oCld.ValCodiceDb("501", "PROVA", "ANAGRAC", "N", strDescr))

        ' a transaction given up leaves nothing; statements without a connection run inside it
        Dim cn As Common.DbConnection = oCld.ApriDB()
        oCld.ApriTrans(cn)
        oCld.Execute("DELETE tabhhra WHERE codditt = 'PROVA'", , cn)
        Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM tabhhra").Rows.Count)
        oCld.AnnullaTrans()
        Assert.False(oCld.IsInTrans)
        cn.Close()
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM tabhhra").Rows.Count)
    End Sub
End Class

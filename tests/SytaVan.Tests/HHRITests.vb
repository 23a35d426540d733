Imports SytaVan
Imports Xunit

''' <summary>CLE15HHRI over CLD15HHRI: the bottling register work table TTHHSTMI.</summary>
Public Class HHRITests
    ''' <summary>
    ''' The seed holds article VINO1 flagged for bottling and 'U' documents 7 (type 40, 5 December)
    ''' and 8 (type 41, 6 December), each with one VINO1 line drawn from bulk document C 1. It also
    ''' holds a TABHHDIBE row whose bottling register stands at row 40. Extra statements are
    ''' appended so that a test can add settings rows.
    ''' </summary>
    Private Shared Function Imbottigliamento(ByVal ParamArray strAltro() As String) As CLE15HHRI
        Dim l As New List(Of String) From {
            "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhstarimb, ar_hhtipoart, ar_hhcodviti, ar_hhcodcols) VALUES ('PROVA', 'VINO1', 'Rosso 0,75', 'S', 'S', 10, 1)",
            "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_datdoc, tm_tipobf) VALUES ('PROVA', 'U', 2026, 'A', 7, '2026-12-05 00:00:00', 40), " &
            "('PROVA', 'U', 2026, 'A', 8, '2026-12-06 00:00:00', 41)",
            "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_quant, mm_hhcalo, mm_hhcapacita, mm_hhstarimb, mm_lotto, " &
            "mm_prtipo, mm_pranno, mm_prserie, mm_prnum, mm_prriga) VALUES ('PROVA', 'U', 2026, 'A', 7, 1, 'VINO1', 'Rosso 0,75', 75, 1, 0.75, 'N', 0, 'C', 2026, 'A', 1, 1), " &
            "('PROVA', 'U', 2026, 'A', 8, 1, 'VINO1', 'Rosso 0,75', 30, 0, 0.75, 'N', 0, 'C', 2026, 'A', 1, 1), " &
            "('PROVA', 'C', 2026, 'A', 1, 1, 'SFUSO', 'Rosso sfuso', 1000, 0, 0, 'N', 0, '', 0, '', 0, 0)",
            "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_progregimb) VALUES ('PROVA', 1, 40)"}
        l.AddRange(strAltro)
        Dim o As CLE15HHRI = Entita(Of CLE15HHRI)("BE15HHRI", "TTHHSTMI", l.ToArray())
        ' Instance id that the work-table rows are written under. The queries below filter on
        ' instid = 5.
        o.lIITTreim = 5
        Return o
    End Function

    <Fact>
    Public Sub StampaProvaEDefinitiva()
        Dim o As CLE15HHRI = Imbottigliamento()
        ' trial: the bottling of document 7 (type 40) only, on row 41 of the register
        Assert.True(o.InserDatiTTHH0("PRO", "01/12/2026", "31/12/2026"))
        ' 41 is one past the register's row 40, 7 is the document and 75 its quantity. 76 agrees
        ' with 75 plus the calo of 1, and 100 agrees with 75 / 0.75.
        Assert.Equal("41|7|75|76|100", Valore(o, "SELECT tt_progr || '|' || tt_numdoc || '|' || CAST(tt_imbot AS INT) || '|' || CAST(tt_prel AS INT) || '|' || CAST(tt_c3 AS INT) FROM tthhstmi WHERE instid = 5"))
        ' A trial print leaves the printed mark at 'N'.
        Assert.Equal("N", Valore(o, "SELECT mm_hhstarimb FROM movmag WHERE mm_numdoc = 7"))
        ' Empties instance 5 so the final run starts on an empty work table.
        o.ResetTable("TTHHSTMI", "instid", 5)
        Assert.Equal(0L, Valore(o, "SELECT COUNT(*) FROM tthhstmi"))
        ' final: rows marked printed, the register's last row and date advanced
        Assert.True(o.InserDatiTTHH0("DEF", "01/12/2026", "31/12/2026"))
        ' The final print marks the line as printed.
        Assert.Equal("S", Valore(o, "SELECT mm_hhstarimb FROM movmag WHERE mm_numdoc = 7"))
        ' The last row stays at 41 and the date moves to the end of the period.
        Assert.Equal("41|2026-12-31", Valore(o, "SELECT tb_progregimb || '|' || substr(tb_progdataimb, 1, 10) FROM tabhhdibe"))
        ' unlocking from 1 December clears the printed mark again
        Assert.True(o.SbloccaMovimenti("PROVA", New Date(2026, 12, 1)))
        Assert.Equal("N", Valore(o, "SELECT mm_hhstarimb FROM movmag WHERE mm_numdoc = 7"))
    End Sub

    <Fact>
    Public Sub ImpostazioniFormatiETipoDocumento()
        ' document type 41 and a 0.5 l size in slot 3 from the settings (BS15HHRI/Opzioni)
        Dim o As CLE15HHRI = Imbottigliamento(
            "INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES (' ', 'BS15HHRI', 'Opzioni', '.', 'PDB_TipoBollaFattura', '41'), " &
            "(' ', 'BS15HHRI', 'Opzioni', '.', 'PDB_Formato3', '0.5')")
        Assert.True(o.InserDatiTTHH0("PRO", "01/12/2026", "31/12/2026"))
        Assert.Equal(0.5D, o.oCldHhri.C3)
        Assert.Equal(0.375D, o.oCldHhri.C1)
        ' With PDB_TipoBollaFattura set to 41, document 8 is the one picked instead of document 7.
        Assert.Equal(8L, Valore(o, "SELECT tt_numdoc FROM tthhstmi"))
    End Sub
End Class

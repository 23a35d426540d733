Imports SytaVan
Imports Xunit

''' <summary>CLE15RACC + CLD15RACC: excise register (TABHHACCISA) from DAA documents and releases.</summary>
Public Class RACCTests
    ''' <summary>
    ''' Builds CLE15RACC through Entita with its own seed: settings row 1 (progressive 10, balance
    ''' 1000, guarantee G1), customer 201 in IT, and the 2026 IT rates 20, 30 and 40. The seed also
    ''' adds two wine articles, one type B document with DAA001 dated 10/3 carrying 120 VINO1 and 60
    ''' SPUM1, and an unregistered release of DAA001 on 20/3.
    ''' </summary>
    Private Shared Function Racc() As CLE15RACC
        Return Entita(Of CLE15RACC)("BE15RACC", "TABHHACCISA",
            "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_progacc, tb_saldo, tb_saldoprecc, tb_saldoprecs, tb_garanzia1, tb_cauzione) VALUES ('PROVA', 1, 10, 1000, 0, 0, 'G1', '5000')",
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_descr2, an_stato, an_citta, an_tipo) VALUES ('PROVA', 201, 'Enoteca', 'Uno', 'IT', 'Asti', 'F')",
            "INSERT INTO tabhhal (codditt, tb_codstat, tb_desstat, tb_iniz, tb_fine, tb_alvt, tb_alvt15, tb_alvs) VALUES ('PROVA', 'IT', 'Italia', '2026-01-01 00:00:00', '2026-12-31 00:00:00', 20, 30, 40)",
            "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhtipovino, ar_hhlitri, ar_hhgradalc) VALUES ('PROVA', 'VINO1', 'Rosso', 'T', 0.75, 12), ('PROVA', 'SPUM1', 'Spumante', 'S', 1.5, 11)",
            "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_datdoc, tm_conto, tm_coddest2, tm_hhdaa, tm_hhstaracc, tm_numfat, tm_alffat, tm_datfat) VALUES " &
            "('PROVA', 'B', 2026, 'A', 1, '2026-03-10 00:00:00', 201, 0, 'DAA001', 'N', 15, 'A', '2026-03-10 00:00:00')",
            "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_quant) VALUES ('PROVA', 'B', 2026, 'A', 1, 1, 'VINO1', 120), ('PROVA', 'B', 2026, 'A', 1, 2, 'SPUM1', 60)",
            "INSERT INTO tabhhlc (codditt, tb_codhhdaa, tb_data, tb_staracc) VALUES ('PROVA', 'DAA001', '2026-03-20 00:00:00', 'N')")
    End Function

    <Fact>
    Public Sub ProvaThenDefinitiva()
        Dim o As CLE15RACC = Racc()
        o.LeggiProgressiviCauzione()
        Assert.Equal(10, o.lProg)
        Assert.Equal(1000D, o.dSaldo)
        Assert.Equal("G1", o.strGaranzia1)
        ' trial: rows flagged tb_prova 'S', balances untouched
        Assert.True(o.CreazioneMovimenti(#3/1/2026#, #3/31/2026#, False))
        Dim dt As DataTable = o.ocldBase.OpenRecordset("SELECT * FROM tabhhaccisa ORDER BY tb_progr")
        Assert.Equal(4, dt.Rows.Count)
        ' Four rows are numbered on from the stored progressive 10: two sale rows (S), one per
        ' document line, and two release rows (C).
        Assert.Equal({11, 12, 13, 14}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("tb_progr"))).ToArray())
        Dim r0 As DataRow = dt.Select("tb_movimento = 'S' AND tb_aliquota = 30")(0)
        ' tb_nrifer joins tm_numfat and tm_alffat as "15/A", tb_destin joins an_descr1 and
        ' an_descr2, and tb_stato takes the state description from tabhhal.
        Assert.Equal({"DAA001", "15/A", "Enoteca Uno", "Italia", "S"}, {r0("tb_numdaa"), r0("tb_nrifer"), r0("tb_destin"), r0("tb_stato"), r0("tb_prova")})
        ' Each line comes to 90 litres (120 × 0.75 and 60 × 1.5), which is stored as 0.9
        ' hectolitres.
        Assert.Equal(0.9D, CDec(r0("tb_hlitri")))
        Assert.Equal(2, dt.Select("tb_movimento = 'C' AND tb_liberato = 'S'").Length)
        Assert.Equal(1000D, CDec(Valore(o, "SELECT tb_saldo FROM tabhhdibe")))
        ' final: sales lower the balance, releases raise it; documents and releases marked as registered
        Assert.True(o.CreazioneMovimenti(#3/1/2026#, #3/31/2026#, True))
        ' The balance ends where it began because in this data the two sales and the two releases
        ' cancel out.
        Assert.Equal(1000D, CDec(Valore(o, "SELECT tb_saldo FROM tabhhdibe")))
        Assert.Equal(12.6D, CDec(Valore(o, "SELECT tb_saldoprecs FROM tabhhdibe")))
        ' The saved progressive is 14, the last tb_progr written.
        Assert.Equal(14L, Valore(o, "SELECT tb_progacc FROM tabhhdibe"))
        Assert.Equal("S", Valore(o, "SELECT tm_hhstaracc FROM testmag"))
        Assert.Equal("S", Valore(o, "SELECT tb_staracc FROM tabhhlc"))
        Assert.Equal(0L, Valore(o, "SELECT COUNT(*) FROM tabhhaccisa WHERE tb_prova = 'S'"))
        ' nothing left to register in the period: no row written
        o.LeggiProgressiviCauzione()
        ' CreazioneMovimenti returns False when it writes no row.
        Assert.False(o.CreazioneMovimenti(#3/1/2026#, #3/31/2026#, True))
        Assert.Equal(0L, Valore(o, "SELECT COUNT(*) FROM tabhhaccisa"))
    End Sub

    <Fact>
    Public Sub RiepilogoAndCodes()
        Dim o As CLE15RACC = Racc()
        o.ocldBase.Execute("INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_conto, cu_netto) VALUES ('PROVA', 2026, 1, 1, 201, 700), ('PROVA', 2026, 1, 2, 201, 300)")
        o.ocldBase.Execute("INSERT INTO tabhhviso (codditt, vs_conto, vs_progr, vs_supvitata, vs_produttivo) VALUES ('PROVA', 201, 1, 2.5, 'S'), ('PROVA', 201, 2, 1.5, 'S'), ('PROVA', 201, 3, 9, 'N'), ('ALTRA', 201, 1, 7, 'S')")   ' a non-productive plot and another company's plot left out
        ' lIITT is the instid under which the summary rows are written; they are read back below
        ' with instid = 3.
        o.lIITT = 3
        o.CreazioneTabellaRiepilogo("", 2026, 0, 999999, "")
        ' The two deliveries of member 201 add up: 700 + 300 = 1000.
        Assert.Equal(1000D, CDec(Valore(o, "SELECT tt_netto FROM tthhst33 WHERE instid = 3 AND tt_conto = 201")))
        ' Only the productive plots of PROVA count: 2.5 + 1.5 = 4.
        Assert.Equal(4D, CDec(Valore(o, "SELECT tt_supvitata FROM tthhst33 WHERE instid = 3 AND tt_conto = 201")))
        Dim strDes As String = "", strErr As String = ""
        Assert.True(o.edConto_Validated(201, strDes, strErr))
        Assert.Equal("Enoteca", strDes)
        Assert.False(o.edCodart_Validated("NESSUNO", strDes, strErr))
        Assert.Equal("Codice articolo non corretto", strErr)
        ' A blank article code is accepted, while centre 9 is refused because this seed has no
        ' tabhhra row.
        Assert.True(o.edCodart_Validated(" ", strDes, strErr))
        Assert.False(o.edCentro_Validated(9, strDes, strErr))
        ' no settings row: everything starts from zero
        o.ocldBase.Execute("DELETE FROM tabhhdibe")
        o.LeggiProgressiviCauzione()
        Assert.Equal(0, o.lProg)
        Assert.Equal("", o.strGaranzia1)
    End Sub
End Class

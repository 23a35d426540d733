/*
 * Exercises the empties data class, loaded by the name BD15GVUO through the host's NTSIstanziaDll,
 * on a fresh database file made in the constructor. The constructor seeds a customer and a
 * document type both flagged with 'S' for empties, two articles with their empties balances, and
 * delivery note B number 5 with its testmagc row. Leggi reads that note into a DataSet. Tests edit
 * sv_reso and sv_prezzo in its SALHHVUO table and call Salva, then check the return movements in
 * movhhvuo and the slot columns of testmagc.
 */
using System;
using System.Data;
using System.IO;
using SytaVan;
using Xunit;

// The database tests share the host's one database file (HostDb.FileDb), so they run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace SytaVanCS.Tests
{
    /// <summary>Empties of a delivery document (GVUO): data class CLD15GVUO, created as the host
    /// does for strNomeDal "BD15GVUO", on a database file made by the test.</summary>
    public class GVUOTests
    {
        private readonly CLD__BASE oCld;
        /// <summary>
        /// Held as dynamic: the object is created from a name at run time, so its Init, GetData and
        /// Salva are bound late.
        /// </summary>
        private readonly dynamic oGvuo;

        public GVUOTests()
        {
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-gvuo-" + Guid.NewGuid().ToString("N") + ".db"));
            var oApp = new CLE__APP { Ditta = "PROVA" };
            oCld = new CLD__BASE();
            oCld.Init(oApp);
            foreach (var s in new[] {
                "INSERT INTO anagra (codditt, an_conto, an_descr1, an_vuoti) VALUES ('PROVA', 1001, 'Bar Centrale', 'S')",
                "INSERT INTO tabtpbf (codditt, tb_codtpbf, tb_destpbf, tb_hhgestvuoti) VALUES ('PROVA', 1, 'DDT vendita', 'S')",
                "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'CASSA6', 'Cassa 6 bottiglie', 'PZ')",
                "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'FUSTO20', 'Fusto 20 litri', 'PZ')",
                "INSERT INTO salhhvuo (codditt, sv_conto, sv_codart, sv_consegnati_sto, sv_resi_sto, sv_consegnati, sv_resi) VALUES ('PROVA', 1001, 'CASSA6', 50, 30, 10, 4)",
                "INSERT INTO salhhvuo (codditt, sv_conto, sv_codart, sv_consegnati_sto, sv_resi_sto, sv_consegnati, sv_resi) VALUES ('PROVA', 1001, 'FUSTO20', 3, 0, 0, 0)",
                "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_tipobf, tm_datdoc) VALUES ('PROVA', 'B', 2026, ' ', 5, 1001, 1, '2026-12-14 00:00:00')",
                "INSERT INTO testmagc (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc) VALUES ('PROVA', 'B', 2026, ' ', 5)" })
                oCld.Execute(s);
            object obj = null; string strErr = "";
            // On failure strErr holds the reason, which the assert shows as its message.
            Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN__BASE", "BD15GVUO", ref obj, ref strErr), strErr);
            oGvuo = obj;
            oGvuo.Init(oApp);
        }

        /// <summary>
        /// Reads the seeded note and fails the test if GetData returns false.
        /// </summary>
        private DataSet Leggi()
        {
            DataSet ds = null;
            // Keyed by company, type, year, series and number; the series is a single space, as in
            // the seeded rows.
            Assert.True(oGvuo.GetData("PROVA", "B", 2026, " ", 5, ref ds));
            return ds;
        }

        [Fact]
        public void ResiDelDocumentoScrittiNeiMovimentiENelleColonneDelDocumento()
        {
            DataSet ds = Leggi();
            Assert.Equal("Bar Centrale", ds.Tables["TESTMAG"].Rows[0]["an_descr1"]);
            DataRow r = ds.Tables["SALHHVUO"].Select("sv_codart = 'CASSA6'")[0];
            // The expected 26 equals 50 + 10 − 30 − 4 from the seeded CASSA6 balance row.
            Assert.Equal(26m, Convert.ToDecimal(r["sv_saldo"]));
            // Only CASSA6 gets a return, 5 pieces at 7.5 each; FUSTO20 keeps none.
            r["sv_reso"] = 5; r["sv_prezzo"] = 7.5m;
            Assert.True(oGvuo.Salva("PROVA", ds));
            Assert.True(oGvuo.Salva("PROVA", ds));   // saved twice: still one return row
            DataTable dt = oCld.OpenRecordset("SELECT mvv_tipo, mvv_quant, mvv_prezzo FROM movhhvuo WHERE mvv_codart = 'CASSA6'");
            Assert.Equal(1, dt.Rows.Count);
            Assert.Equal(5m, Convert.ToDecimal(dt.Rows[0]["mvv_quant"]));
            Assert.Equal(7.5m, Convert.ToDecimal(dt.Rows[0]["mvv_prezzo"]));   // CAST(0 As Decimal(27, 9)) keeps decimals
            // The one return fills slot 1 of testmagc with code, description, quantity and price.
            // Slot 2 stays NULL because no second article has a return.
            dt = oCld.OpenRecordset("SELECT tm_hhvuoto1, tm_hhdesvuoto1, tm_hhresovuoto1, tm_hhvuoto2, tm_hhprzvuoto1 FROM testmagc");
            Assert.Equal(7.5m, Convert.ToDecimal(dt.Rows[0]["tm_hhprzvuoto1"]));
            Assert.Equal("CASSA6", dt.Rows[0]["tm_hhvuoto1"]);
            Assert.Equal("Cassa 6 bottiglie", dt.Rows[0]["tm_hhdesvuoto1"]);
            Assert.Equal(5m, Convert.ToDecimal(dt.Rows[0]["tm_hhresovuoto1"]));
            Assert.True(dt.Rows[0]["tm_hhvuoto2"] is DBNull);
        }

        [Fact]
        public void ResoAZeroCancellaIlMovimentoENessunResoSiSalva()
        {
            DataSet ds = Leggi();
            // nothing returned and no slot filled: the document has no column to write, Salva succeeds
            var oApp = CLE__APP.AppCorrente;
            Assert.True(oGvuo.Salva("PROVA", ds));
            Assert.DoesNotContain(oApp.Messaggi, m => m.StartsWith("ERR: "));
            // A return of 2 on FUSTO20 is saved, then set back to 0 and saved again.
            ds.Tables["SALHHVUO"].Select("sv_codart = 'FUSTO20'")[0]["sv_reso"] = 2;
            Assert.True(oGvuo.Salva("PROVA", ds));
            ds.Tables["SALHHVUO"].Select("sv_codart = 'FUSTO20'")[0]["sv_reso"] = 0;
            Assert.True(oGvuo.Salva("PROVA", ds));
            // The zero removes the movement written by the previous save, so movhhvuo ends empty.
            Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM movhhvuo").Rows.Count);
            // The document's return column reads 0 after the reset, not NULL.
            Assert.Equal(0m, Convert.ToDecimal(oCld.OpenRecordset("SELECT tm_hhresovuoto1 FROM testmagc").Rows[0][0]));
            // a document that does not exist: only its (empty) header table
            DataSet dsNo = null;
            // Number 99 has no header, yet GetData still returns true.
            Assert.True(oGvuo.GetData("PROVA", "B", 2026, " ", 99, ref dsNo));
            Assert.Equal(0, dsNo.Tables["TESTMAG"].Rows.Count);
            Assert.False(dsNo.Tables.Contains("SALHHVUO"));
        }
    }
}

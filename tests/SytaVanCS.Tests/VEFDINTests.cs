/*
 * Tests that saving a deferred invoice stamps the empties movements of its delivery notes with the
 * invoice's keys. The data class is loaded as BDVEFDIN through NTSIstanziaDll and checked to be
 * CLHVEFDIN. The test then builds by hand the DataSet it is given: a TESTMAG header for the
 * invoice and an ELENCODDT list of notes.
 */
using System;
using System.Data;
using System.Data.Common;
using System.IO;
using SytaVan;
using Xunit;

namespace SytaVanCS.Tests
{
    /// <summary>The deferred invoices' customisation CLHVEFDIN, created by the host in place of
    /// CLDVEFDIN (strNomeDal "BDVEFDIN"), on a database file made by the test.</summary>
    public class VEFDINTests
    {
        [Fact]
        public void InvoiceSaveStampsItsDeliveryNotesContainers()
        {
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-vefdin-" + Guid.NewGuid().ToString("N") + ".db"));
            var oApp = new CLE__APP { Ditta = "PROVA" };
            var oCld = new CLD__BASE();
            oCld.Init(oApp);
            // Sets PDB_AttivaVuoti under BSVEBOLL to -1.
            oCld.Execute("INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES ('PROVA', 'BSVEBOLL', 'Opzioni', '.', 'PDB_AttivaVuoti', '-1')");
            // One empties movement on note B number 5, with no invoice columns set.
            oCld.Execute("INSERT INTO movhhvuo (codditt, mvv_tipork, mvv_anno, mvv_serie, mvv_numdoc, mvv_codart, mvv_quant) VALUES ('PROVA', 'B', 2026, ' ', 5, 'CASSA6', 10)");
            object obj = null; string strErr = "";
            Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN__BASE", "BDVEFDIN", ref obj, ref strErr), strErr);
            var oFdin = Assert.IsType<CLHVEFDIN>(obj);
            oFdin.Init(oApp);
            // invoice D 2026/A/9 of delivery note B 2026/ /5
            var ds = new DataSet();
            DataTable dtt = ds.Tables.Add("TESTMAG");
            // Columns are added without a type, so they hold strings; the year is stored as
            // "2026".
            foreach (string c in new[] { "codditt", "tm_tipork", "tm_anno", "tm_serie", "tm_numdoc" }) dtt.Columns.Add(c);
            dtt.Rows.Add("PROVA", "D", 2026, "A", 9);
            dtt = ds.Tables.Add("ELENCODDT");
            foreach (string c in new[] { "tm_tipork", "tm_anno", "tm_serie", "tm_numdoc" }) dtt.Columns.Add(c);
            dtt.Rows.Add("B", 2026, " ", 5);
            DbConnection dbConn = null;
            // The connection starts null and every flag is false.
            Assert.True(oFdin.SalvaDocumentoAggiornaBoll(ref ds, false, false, ref dbConn, false, false, false, false));
            DataRow r = oCld.OpenRecordset("SELECT mvv_tiporkfat, mvv_alffat, mvv_numfat, mvv_annfat FROM movhhvuo").Rows[0];
            // The invoice's type D, series A, number 9 and year reach the movement of note 5.
            Assert.Equal("D A 9 2026", string.Join(" ", r.ItemArray));
        }
    }
}

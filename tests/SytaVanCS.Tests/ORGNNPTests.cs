/*
 * Tests delivery-note generation from the orders of a load sheet. The entity is loaded as
 * BEORGNNP, and the asserts check that it is CLFORGNNP over CLHORGNNP with CLFVEBOLL for
 * documents. The constructor seeds a document type, a container, two customers, a wine and a
 * gift-pack article, and three orders on load sheets 7 and 8 with one line each.
 * OrdiniDaDistintaDiCarico fills ttoltomo with the sheet's orders, and GeneraDocumenti turns them
 * into notes. SettaPiede and GestisciEventiEntityBE then work on the lines in oCleBoll.dttEC.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using SytaVan;
using Xunit;

namespace SytaVanCS.Tests
{
    /// <summary>The generation of delivery notes from a load sheet's orders (CLFORGNNP over
    /// CLHORGNNP, FROORGNNP), created by the host in place of CLEORGNNP/CLDORGNNP/FRMORGNNP, with
    /// CLFVEBOLL as the document entity.</summary>
    public class ORGNNPTests
    {
        private readonly CLD__BASE oCld;
        private readonly CLFORGNNP oGnnp;

        public ORGNNPTests()
        {
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-gnnp-" + Guid.NewGuid().ToString("N") + ".db"));
            var oApp = new CLE__APP { Ditta = "PROVA" };
            oCld = new CLD__BASE();
            oCld.Init(oApp);
            foreach (var s in new[] {
                "INSERT INTO tabhhtd (codditt, tb_codhhtd, tb_deshhtd) VALUES ('PROVA', 5, 'DDT nazionale')",
                "INSERT INTO tabhhcn (codditt, tb_codhhcn, tb_deshhcn, tb_pezzi) VALUES ('PROVA', 1, 'Cartone da 6', 6)",
                "INSERT INTO anagra (codditt, an_conto, an_descr1) VALUES ('PROVA', 1001, 'Enoteca Rossi'), ('PROVA', 1002, 'Bar Verdi')",
                "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_famprod) VALUES ('PROVA', 'VINO1', 'Rosso', 'VIN'), ('PROVA', 'CONF1', 'Confezione regalo', 'CNF')",
                "INSERT INTO testord (codditt, td_tipork, td_anno, td_serie, td_numord, td_conto, td_codhhtd, td_hhprogdis, td_hhseqdis, td_hhannodis, td_hhaggcontrop) VALUES " +
                "('PROVA', 'R', 2026, ' ', 1, 1001, '5', 7, '2', 2026, 'S'), ('PROVA', 'R', 2026, ' ', 2, 1002, '5', 7, '1', 2026, 'N'), ('PROVA', 'R', 2026, ' ', 3, 1002, '5', 8, '1', 2026, 'N')",
                "INSERT INTO movord (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga, mo_codart, mo_quant, mo_codhhcn, mo_deshhcn, mo_hhfldisbase, mo_hhflrigaconf) VALUES " +
                "('PROVA', 'R', 2026, ' ', 1, 1, 'VINO1', 12, 1, 'Cartone da 6', 'S', 'N'), ('PROVA', 'R', 2026, ' ', 2, 1, 'VINO1', 6, 0, '', 'N', 'N'), ('PROVA', 'R', 2026, ' ', 3, 1, 'VINO1', 1, 0, '', 'N', 'N')" })
                oCld.Execute(s);
            object obj = null; string strErr = "";
            // The host name BEORGNNP is asked for and CLFORGNNP comes back.
            Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNORGNNP", "BEORGNNP", ref obj, ref strErr), strErr);
            oGnnp = Assert.IsType<CLFORGNNP>(obj);
            object oMenu = new CLELBMENU(oApp);
            INT__SCRIPT oScript = null;
            Assert.True(oGnnp.Init(ref oApp, ref oScript, ref oMenu, "", false, "", ""));
            // After Init the data layer and the document entity are the project's types.
            Assert.IsType<CLHORGNNP>(oGnnp.oCldGnnp);
            Assert.IsType<CLFVEBOLL>(oGnnp.oCleBoll);
        }

        [Fact]
        public void LoadSheetOrdersBecomeDeliveryNotes()
        {
            Assert.IsType<FROORGNNP>(HostLoader.CreaOggetto("FRMORGNNP"));
            // load sheet 7 of 2026 lists orders 2 and 1 (in their sequence); order 3 is on sheet 8
            oGnnp.OrdiniDaDistintaDiCarico(7, 2026);
            // Shown as tt_riga:tt_numord. Rows follow td_hhseqdis, so order 2 (sequence 1) is row
            // 1 and order 1 (sequence 2) is row 2.
            Assert.Equal("1:2|2:1", string.Join("|", oCld.OpenRecordset("SELECT tt_riga, tt_numord FROM ttoltomo ORDER BY tt_riga").Select().Select(r => r[0] + ":" + r[1])));
            // One note per listed order, for type B in the seeded series.
            Assert.Equal(2, oGnnp.GeneraDocumenti("B", 2026, " "));
            var dtt = oCld.OpenRecordset("SELECT tm_conto, tm_codhhtd, tm_hhprogdis, tm_hhseqdis, tm_hhaggcontrop FROM testmag ORDER BY tm_numdoc");
            // Notes are numbered in load-sheet order, so customer 1002 from order 2 comes first.
            // Each note copies its order's type 5, sheet 7, sequence and td_hhaggcontrop.
            Assert.Equal("1002|5|7|1|N;1001|5|7|2|S", string.Join(";", dtt.Select().Select(r => string.Join("|", r.ItemArray))));
            var dttR = oCld.OpenRecordset("SELECT mm_codhhcn, mm_hhdescont, mm_hhdisbase FROM movmag WHERE mm_quant = 12");
            // Order 1's line of 12 keeps container 1, its description and base flag S on the
            // note's line.
            Assert.Equal("1|Cartone da 6|S", string.Join("|", dttR.Rows[0].ItemArray));
        }

        [Fact]
        public void FooterRelinksGiftPackLinesOnlyWithTheVatArticlesSet()
        {
            var boll = oGnnp.oCleBoll;
            Func<decimal> Relink = () =>
            {
                Assert.True(boll.NuovoDocumento("PROVA", "B", 2026, " ", 9));
                foreach (var v in new[] { new object[] { 3, "CONF1", 5, 0m, "N" }, new object[] { 4, "VINO1", 6, 5m, "S" } })
                {
                    DataRow dtr = boll.dttEC.NewRow();
                    dtr["ec_riga"] = v[0]; dtr["ec_codart"] = v[1]; dtr["ec_orriga"] = v[2]; dtr["ec_misura1"] = v[3]; dtr["ec_hhflrigaconf"] = v[4];
                    boll.dttEC.Rows.Add(dtr);
                }
                Assert.True(oGnnp.SettaPiede(null));
                return CLN__STD.NTSCDec(boll.dttEC.Rows[1]["ec_misura1"]);
            };
            // without the VAT articles the line keeps the order line of its pack
            Assert.Equal(5m, Relink());
            // Substring(15) drops the first 15 characters of "PDB_ArticoloIVA04", giving the value
            // IVA04. The family key gets CNF, which is CONF1's ar_famprod.
            foreach (var k in new[] { "PDB_ArticoloIVA04", "PDB_ArticoloIVA10", "PDB_ArticoloIVA22", "PDB_FamigliaConfezioni" })
                oCld.Execute("INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES ('PROVA', 'BSVEBOLL', 'Opzioni', '.', '" + k + "', '" + (k.EndsWith("Confezioni") ? "CNF" : "IVA" + k.Substring(15)) + "')");
            // with them it points at the pack's line of the note
            Assert.Equal(3m, Relink());

            // ELIMINACAU removes the note's line named in the message
            var e = new NTSEventArgs("ELIMINACAU", "4|");
            oGnnp.GestisciEventiEntityBE(null, ref e);
            Assert.Equal("3", string.Join("|", boll.dttEC.Select().Select(r => r["ec_riga"].ToString())));
        }
    }
}

/*
 * Tests the containers entity CLE15HHCN, loaded by NTSIstanziaDll from BN15HHCN/BE15HHCN, on a
 * fresh database seeded with two articles and container 1. The constructor initialises it for
 * table TABHHCN, collects its RemoteEvent messages in lMsg and opens the company's rows into ds.
 * Tests add a row with Nuovo, set columns on it and call Salva(false). Column checks raise their
 * messages as soon as a value is assigned. Salva raises its own range checks and returns false
 * without writing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using SytaVan;
using Xunit;

namespace SytaVanCS.Tests
{
    /// <summary>CLE15HHCN (+ CLD15HHCN, written for it): the containers table TABHHCN, the entity
    /// created as the host does (NTSIstanziaDll "BE15HHCN"), on a database file made by the test.</summary>
    public class HHCNTests
    {
        private readonly CLD__BASE oCld;
        private readonly CLE15HHCN oHhcn;
        private readonly List<string> lMsg = new List<string>();
        private DataSet ds;

        public HHCNTests()
        {
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-hhcn-" + Guid.NewGuid().ToString("N") + ".db"));
            var oApp = new CLE__APP { Ditta = "PROVA" };
            oCld = new CLD__BASE();
            oCld.Init(oApp);
            oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'CART6', 'Cartone 6 bottiglie'), ('PROVA', 'CASSA12', 'Cassa 12')");
            oCld.Execute("INSERT INTO tabhhcn (codditt, tb_codhhcn, tb_deshhcn, tb_pezzi, tb_codart) VALUES ('PROVA', 1, 'Cartone da 6', 6, 'CART6')");
            object obj = null; string strErr = "";
            Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHCN", "BE15HHCN", ref obj, ref strErr), strErr);
            oHhcn = (CLE15HHCN)obj;
            object oMenu = null;
            INT__SCRIPT oScript = null;
            Assert.True(oHhcn.Init(ref oApp, ref oScript, ref oMenu, "TABHHCN", false, "", ""));
            // The messages collected here are what the tests compare; the filter on the event type
            // leaves other events out.
            oHhcn.RemoteEvent += (object sender, ref NTSEventArgs e) => { if (e.TipoEvento == "") lMsg.Add(e.Message); };
            Assert.True(oHhcn.Apri("PROVA", ref ds));
        }

        [Fact]
        public void NuovoContenitoreSalvato()
        {
            DataTable dt = ds.Tables["TABHHCN"];
            // On opening, xx_codart holds the description of the row's article.
            Assert.Equal("Cartone 6 bottiglie", dt.Rows[0]["xx_codart"]);
            oHhcn.Nuovo();
            // Nuovo appends after the seeded row, so the new row is Rows[1].
            DataRow r = dt.Rows[1];
            r["tb_codhhcn"] = 2;
            r["tb_deshhcn"] = "Cassa da 12";
            r["tb_pezzi"] = 12;
            // The code is stored upper-cased, and setting it fills xx_codart from artico.
            r["tb_codart"] = "cassa12";
            Assert.Equal("CASSA12", r["tb_codart"]);
            Assert.Equal("Cassa 12", r["xx_codart"]);
            Assert.True(oHhcn.Salva(false));
            Assert.Equal("Cassa da 12|12|CASSA12", oCld.OpenRecordset("SELECT tb_deshhcn || '|' || tb_pezzi || '|' || tb_codart FROM tabhhcn WHERE tb_codhhcn = 2").Rows[0][0]);
            Assert.Empty(lMsg);
        }

        [Fact]
        public void CodiciControllati()
        {
            oHhcn.Nuovo();
            DataRow r = ds.Tables["TABHHCN"].Rows[1];
            r["tb_codhhcn"] = 1;            // used already
            r["tb_codart"] = "NONCE";       // no such article
            // Both messages come at assignment time, before any save.
            Assert.Equal(new[] { "Il codice confezione inserito è già stato utilizzato. Inserire un codice non utilizzato", "Articolo inesistente." }, lMsg.ToArray());
            lMsg.Clear();
            // Salva reports the code range although 1 was assigned, because the refused code was
            // not kept.
            Assert.False(oHhcn.Salva(false));
            Assert.Equal(new[] { "Inserire un codice contenitore compreso tra 1 e 9999" }, lMsg.ToArray());
            r["tb_codhhcn"] = 3;
            lMsg.Clear();
            // With code 3 the next check is the piece count, never set on this row.
            Assert.False(oHhcn.Salva(false));
            Assert.Equal(new[] { "Inserire un numero pezzi compreso tra 1 e 9999" }, lMsg.ToArray());
            // Neither failed save added a row, so container 1 is still the only one.
            Assert.Equal(1L, oCld.OpenRecordset("SELECT COUNT(*) FROM tabhhcn").Rows[0][0]);
        }
    }
}

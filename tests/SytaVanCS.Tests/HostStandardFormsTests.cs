/*
 * Checks that asking the host loader for FRMMGHLAR yields the project's FROMGHLAR, and that its
 * search honours the caller's filter in oParam.strIntegr. Three articles are seeded, each with a
 * category and a physical state. Each cmdCerca_Click runs the search again into dsArti with the
 * filter in force at that moment.
 */
using System;
using System.Data;
using System.IO;
using SytaVan;
using Xunit;

namespace SytaVanCS.Tests
{
    /// <summary>The host's article search FRMMGHLAR with the project's FROMGHLAR in its place.</summary>
    public class HostStandardFormsTests
    {
        [Fact]
        public void ArticleSearchTakesTheFilterOfTheCaller()
        {
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-hlar-" + Guid.NewGuid().ToString("N") + ".db"));
            var oApp = new CLE__APP { Ditta = "PROVA" };
            var oCld = new CLD__BASE();
            oCld.Init(oApp);
            foreach (var s in new[] {
                "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhcodcategoria, ar_hhcodstatofisico) VALUES ('PROVA', 'ROSSO1', 'Rosso della casa', 'A', 'L')",
                "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhcodcategoria, ar_hhcodstatofisico) VALUES ('PROVA', 'ROSSO2', 'Rosso riserva', 'B', 'L')",
                "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhcodcategoria, ar_hhcodstatofisico) VALUES ('PROVA', 'BIANCO1', 'Bianco', 'A', 'S')" })
                oCld.Execute(s);
            var frm = Assert.IsType<FROMGHLAR>(HostLoader.CreaOggetto("FRMMGHLAR"));
            // Categories come before the bar and the state after it.
            var oPar = new CLE__CLDP { strIntegr = "A, B|L" };
            var oMenu = new CLE__MENU(oApp);
            CLE__EVNT oEvnt = null;
            Assert.True(frm.Init(ref oMenu, ref oPar, "PROVA", ref oEvnt));

            // categories A and B in the liquid state: the two red wines
            frm.cmdCerca_Click(null, EventArgs.Empty);
            // ROSSO1 (A, L) and ROSSO2 (B, L) match; BIANCO1 has state S.
            Assert.Equal(2, frm.dsArti.Tables["ARTICO"].Rows.Count);

            // category A only, any state; "S" and "N" are no filter
            frm.oParam.strIntegr = "A";
            frm.cmdCerca_Click(null, EventArgs.Empty);
            // Category A alone matches ROSSO1 and BIANCO1.
            Assert.Equal(2, frm.dsArti.Tables["ARTICO"].Rows.Count);
            frm.oParam.strIntegr = "S";
            frm.cmdCerca_Click(null, EventArgs.Empty);
            // S filters nothing, so all three rows come back.
            Assert.Equal(3, frm.dsArti.Tables["ARTICO"].Rows.Count);
            // The form is disposed by the test itself.
            frm.Dispose();
        }
    }
}

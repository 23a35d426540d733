/*
 * Loads two entities by name through Entita, which builds the BN/BE pair from a suffix, collects
 * RemoteEvent messages in lMsg and initialises the entity for a table. The constructor seeds three
 * accounts, three notes and two colours on a fresh database file. The notes test sets Conto and
 * the DaData–AData period before Apri, then adds a row and checks tb_conto both on assignment and
 * in Salva. The colours test does the same with tb_codhhcv on the generic data layer.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using SytaVan;
using Xunit;

namespace SytaVanCS.Tests
{
    /// <summary>Account notes (CLE15NOTE over CLD15NOTE, written for it) and wine colours
    /// (CLE15HHCV on the generic data layer), created by the host's loading by name.</summary>
    public class NOTETests
    {
        private readonly CLD__BASE oCld;
        private readonly CLE__APP oApp = new CLE__APP { Ditta = "PROVA" };
        private readonly List<string> lMsg = new List<string>();

        public NOTETests()
        {
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-note-" + Guid.NewGuid().ToString("N") + ".db"));
            oCld = new CLD__BASE();
            oCld.Init(oApp);
            foreach (var s in new[] {
                "INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 101, 'Rossi Mario', 'C'), ('PROVA', 102, 'Verdi Anna', 'C'), ('PROVA', 5001, 'Banca', 'S')",
                "INSERT INTO hhnotec (codditt, tb_conto, tb_desconto, tb_datanota, tb_testo) VALUES ('PROVA', 101, 'Rossi Mario', '2026-12-01 00:00:00', 'Telefonare'), ('PROVA', 102, 'Verdi Anna', '2026-12-03 00:00:00', 'Sollecito'), ('PROVA', 101, 'Rossi Mario', '2026-11-20 00:00:00', 'Vecchia')",
                "INSERT INTO tabhhcv (codditt, tb_codhhcv, tb_deshhcv) VALUES ('PROVA', 1, 'Rosso'), ('PROVA', 2, 'Bianco')" })
                oCld.Execute(s);
        }

        /// <summary>
        /// Shared loader: every entity goes through the same NTSIstanziaDll and Init steps the host
        /// uses.
        /// </summary>
        private T Entita<T>(string strNome, string strTabella) where T : CLE__BASE
        {
            object obj = null; string strErr = "";
            // For strNome "15NOTE" the names become BN15NOTE and BE15NOTE; a failed load shows
            // strErr.
            Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN" + strNome, "BE" + strNome, ref obj, ref strErr), strErr);
            var oCle = (T)obj;
            // Every message is kept, whatever the event type.
            oCle.RemoteEvent += (object s, ref NTSEventArgs e) => lMsg.Add(e.Message);
            // app copies the field's reference because a readonly field cannot be passed by ref
            // here.
            object oComm = null; INT__SCRIPT oScript = null; var app = oApp;
            Assert.True(oCle.Init(ref app, ref oScript, ref oComm, strTabella, false, "", ""));
            return oCle;
        }

        [Fact]
        public void NotesOfAnAccountReadAndSaved()
        {
            var oNote = Entita<CLE15NOTE>("15NOTE", "HHNOTEC");
            // The entity's data layer is the project's CLD15NOTE.
            Assert.IsType<CLD15NOTE>(oNote.ocldTabe);
            oNote.Conto = 101; oNote.DaData = new DateTime(2026, 12, 1); oNote.AData = new DateTime(2026, 12, 31);
            DataSet ds = null;
            Assert.True(oNote.Apri("PROVA", ref ds));
            // Of account 101's two seeded notes, only one falls inside the period; the other is
            // earlier.
            Assert.Single(ds.Tables["HHNOTEC"].Rows);
            DataRow r = ds.Tables["HHNOTEC"].NewRow();
            r["tb_datanota"] = new DateTime(2026, 12, 14); r["tb_testo"] = "Consegna";
            ds.Tables["HHNOTEC"].Rows.Add(r);
            Assert.False(oNote.Salva(false));                    // no account yet
            Assert.Contains("Il conto deve essere un valore compreso tra 1 e 99999999.", lMsg);
            r["tb_conto"] = 999;                                  // unknown: refused, account unchanged
            // The refused 999 is not kept, and the column reads 0.
            Assert.Equal(0, Convert.ToInt32(r["tb_conto"]));
            Assert.Contains("Conto inesistente.", lMsg);
            r["tb_conto"] = 102;
            // A valid account fills tb_desconto with the account's description.
            Assert.Equal("Verdi Anna", r["tb_desconto"]);
            Assert.True(oNote.Salva(false));
            // Account 102 now has its seeded note plus the saved one.
            Assert.Equal(2, oCld.OpenRecordset("SELECT * FROM hhnotec WHERE tb_conto = 102").Rows.Count);
            // all accounts over the period
            oNote.Conto = 0;
            Assert.True(oNote.Apri("PROVA", ref ds));
            // Conto 0 drops the account filter. The two seeded notes in the period plus the saved
            // one make 3.
            Assert.Equal(3, ds.Tables["HHNOTEC"].Rows.Count);
            string strDes = "", strErr = "";
            // 5001 is seeded with an_tipo 'S', the customers with 'C'; the validator returns false
            // and fills strErr.
            Assert.False(oNote.edConto_Validated(5001, ref strDes, ref strErr));   // a ledger account is no customer
            Assert.Equal("Conto inesistente", strErr);
        }

        [Fact]
        public void ColoursCheckedAndSaved()
        {
            var oCv = Entita<CLE15HHCV>("15HHCV", "tabhhcv");
            DataSet ds = null;
            Assert.True(oCv.Apri("PROVA", ref ds));
            DataRow r = ds.Tables["tabhhcv"].NewRow();
            // New rows already carry the company passed to Apri.
            Assert.Equal("PROVA", r["codditt"]);
            ds.Tables["tabhhcv"].Rows.Add(r);
            r["tb_codhhcv"] = 2;                                  // already used: refused
            Assert.Contains("Il codice colore inserito è già stato utilizzato. Inserire un codice non utilizzato", lMsg);
            Assert.False(oCv.Salva(false));                       // code 0
            Assert.Contains("Inserire un codice colore compreso tra 1 e 9999", lMsg);
            // With a free code and a description, Salva writes the row.
            r["tb_codhhcv"] = 3; r["tb_deshhcv"] = "Rosato";
            Assert.True(oCv.Salva(false));
            Assert.Equal("Rosato", oCld.OpenRecordset("SELECT tb_deshhcv FROM tabhhcv WHERE tb_codhhcv = 3").Rows[0][0]);
        }
    }
}

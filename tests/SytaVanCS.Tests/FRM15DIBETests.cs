/*
 * Drives the company general-data form FRM15DIBE through the host's own opening path. Each test
 * opens a fresh database file, seeds one tabhhdibe row for company PROVA, loads the host assembly
 * and opens the form by name from a menu built on the same CLE__APP. Answers to the closing
 * question are queued on that object in Risposte, and every question asked is logged in its
 * Messaggi, which the asserts read back.
 */
using System;
using System.IO;
using System.Windows.Forms;
using SytaVan;
using Xunit;

namespace SytaVanCS.Tests
{
    /// <summary>FRM15DIBE: the company's general data (TABHHDIBE through CLE15DIBE), opened
    /// as the host start opens it.</summary>
    public class FRM15DIBETests
    {
        [Fact]
        public void SettingsShownAndSavedOnClosingOnlyWhenAnsweredYes()
        {
            // A new file name per test keeps the seeded row apart from rows written by other
            // tests.
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-dibe-" + Guid.NewGuid().ToString("N") + ".db"));
            var oApp = new CLE__APP { Ditta = "PROVA" };
            var oCld = new CLD__BASE();
            oCld.Init(oApp);
            oCld.Execute("INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_codiceua, tb_luogospedlocalita, tb_tipoimballaggio) VALUES ('PROVA', 1, 'IT00ABC12345', 'Vasto', 'BO')");
            HostLoader.CaricaAssembly();
            // Each call opens a new form, checks the loaded values, edits the locality and an
            // unbound field, queues the answer and closes.
            Action<string, DialogResult> Cambia = (strLocalita, risposta) =>
            {
                var frm = Assert.IsType<FRM15DIBE>(HostStart.ApriForm(new CLE__MENU(oApp), "FRM15DIBE"));
                frm.Show();
                Assert.Equal(new[] { "IT00ABC12345", "BO" }, new[] { frm.edTb_CodiceUA.Text, frm.cbTb_TipoImballaggio.Text });
                // Focus goes to the field before its text changes, as a typed edit would.
                frm.edTb_LuogoSpedLocalita.Focus();
                frm.edTb_LuogoSpedLocalita.Text = strLocalita;
                frm.edMatricolaBusiness.Text = "123";           // no column: unbound
                // The answer is queued before Close, which asks the question while closing.
                oApp.Risposte.Enqueue(risposta);
                frm.Close();
            };
            Cambia("Ortona", DialogResult.No);
            // Answered No: the stored locality is unchanged.
            Assert.Equal("Vasto", oCld.OpenRecordset("SELECT tb_luogospedlocalita FROM tabhhdibe").Rows[0][0]);
            Cambia("Ortona", DialogResult.Yes);
            // Answered Yes: the new locality is written, and code and packaging keep their stored
            // values.
            Assert.Equal("Ortona|IT00ABC12345|BO", oCld.OpenRecordset("SELECT tb_luogospedlocalita || '|' || tb_codiceua || '|' || tb_tipoimballaggio FROM tabhhdibe").Rows[0][0]);
            // One question per close, both with the same text.
            Assert.Equal(new[] { "ASK: Salvare le modifiche apportate?", "ASK: Salvare le modifiche apportate?" }, oApp.Messaggi.ToArray());
        }

        [Fact]
        public void LettersInANumberComboShowTheStoredValueAgainOnLeaving()
        {
            HostDb.Apri(Path.Combine(Path.GetTempPath(), "sytavan-dibe-" + Guid.NewGuid().ToString("N") + ".db"));
            var oApp = new CLE__APP { Ditta = "PROVA" };
            var oCld = new CLD__BASE();
            oCld.Init(oApp);
            oCld.Execute("INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_tipologiagaranti) VALUES ('PROVA', 1, 2)");
            HostLoader.CaricaAssembly();
            var frm = Assert.IsType<FRM15DIBE>(HostStart.ApriForm(new CLE__MENU(oApp), "FRM15DIBE"));
            frm.Show();
            frm.cbTb_TipologiaGaranti.Select();
            // A letter typed into the numeric combo; moving focus to another field brings back the
            // stored 2.
            frm.cbTb_TipologiaGaranti.Text = "X";
            frm.edTb_CodiceUA.Select();
            Assert.Equal("2", frm.cbTb_TipologiaGaranti.Text);
            frm.Close();
            // Once the value is back, closing asks nothing.
            Assert.Empty(oApp.Messaggi);
        }
    }
}

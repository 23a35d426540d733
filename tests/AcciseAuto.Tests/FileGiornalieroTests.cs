/*
 * Tests CAccise's daily ALCOAV stream by calling its private steps in the order PreparaInviaFile
 * uses. Accise builds an instance whose settings and movement rows are set by reflection through
 * Prove.Imposta. The first test runs ControllaParametri, PreparaNomeFlusso, ScriviFlusso,
 * FirmaFlusso and InviaFlusso in turn and checks each result. It then checks the written records,
 * the signature and the copy the service received. The office's outcome file is placed with
 * Prove.FileUfficio before the send, so InviaFlusso can read it back. The second test blanks one
 * setting and points the certificate at a file that does not exist, then checks the messages
 * returned.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Accise.Libreria;
using AcciseAuto.ModelDB;
using Xunit;

namespace AcciseAuto.Tests
{
    /// <summary>
    /// CAccise's daily ALCOAV file. Its settings and rows come from SQL Server, which this machine
    /// lacks: the test gives what LeggiImpostazioni and CaricaDocumento would have read, then runs
    /// the steps PreparaInviaFile runs after them, against the customs service stand-in.
    /// </summary>
    [Collection("Dogane")]
    public class FileGiornalieroTests
    {
        /// <summary>
        /// Shared by every class in the "Dogane" collection; its Cartella is where sent files and
        /// outcome files live.
        /// </summary>
        readonly CustomsService.Servizio servizio;

        public FileGiornalieroTests(ServizioDogane f)
        {
            servizio = f.Servizio;
        }

        /// <summary>
        /// Each call builds a new instance. cartella becomes the output folder and p12 the
        /// certificate path.
        /// </summary>
        static CAccise Accise(string cartella, string p12)
        {
            // The month and day of this date reappear in the expected file names, AB121214.C01 and
            // AB121214.J01.
            CAccise a = new CAccise("PROVA", "ALCOAV", new DateTime(2026, 12, 14), "", "");
            // Each key is the name of a private field of CAccise or one of its base types. A
            // renamed field makes Imposta throw MissingFieldException and fails the test at this
            // point.
            string[,] valori = {
                { "CARTELLADESTINAZIONE", cartella }, { "SPEDITORECFPIVA", "01234567890" }, { "SPEDITOREACCISA", "IT00ABC00001" },
                { "CODICEUA", "AB12" }, { "SEZIONEDOGANALE", "01" }, { "UFFICIODOGANALE", "IT0001" },
                { "SPEDITOREDENOMINAZIONE", "Cantina" }, { "SPEDITOREINDIRIZZO", "Via Roma" }, { "SPEDITORENUMEROCIVICO", "1" },
                { "SPEDITORECAP", "31100" }, { "SPEDITORELOCALITA", "Treviso" }, { "LUOGOSPEDACCISA", "IT00ABC00001" },
                { "LUOGOSPEDDENOMINAZIONE", "Cantina" }, { "LUOGOSPEDINDIRIZZO", "Via Roma" }, { "LUOGOSPEDNUMEROCIVICO", "1" },
                { "LUOGOSPEDCAP", "31100" }, { "LUOGOSPEDLOCALITA", "Treviso" }, { "TIPOIMBALLAGGIO", "BO" },
                { "UTENTETELEMATICO", "utente" }, { "PASSWORDTELEMATICO", "segreta" }, { "FILECERTIFICATO", p12 },
                { "PASSWORDKEYSTORE", Prove.PasswordKeystore } };
            // GetLength(0) counts the pairs, so each row of the array sets one field.
            for (int i = 0; i < valori.GetLength(0); i++) Prove.Imposta(a, valori[i, 0], valori[i, 1]);
            // These two are set apart because their values are not strings. FieldInfo.SetValue
            // throws ArgumentException when the value's type does not fit the field. GetField
            // matches case, so "ProgressivoSede" must be spelled exactly as the field is.
            Prove.Imposta(a, "TIPOLOGIAGARANTI", 1);
            Prove.Imposta(a, "ProgressivoSede", (short)1);

            // The outgoing movement. Its quantities appear in the third record with five decimals
            // and a point, for example 750.5m becomes 750.50000.
            MOVHHDAA scarico = new MOVHHDAA
            {
                mm_nomefile = "XXXX", mm_dataspedizione = new DateTime(2026, 12, 14), mm_tiporecord = "C", mm_tiporichiesta = "I",
                mm_tiporegistro = "R", mm_codiceufficio = "IT0001", mm_annoprotocollo = 2026, mm_numeroprotocollo = "123",
                mm_progressivorecord = 1, mm_tipomovimentazione = "S", mm_prodotto_cpa = "B000", mm_prodotto_nc = "22042",
                mm_prodotto_taric = "", mm_prodotto_cadd = "", mm_qta_lt_idrati = 750.5m, mm_ettogrado = 95.25m, mm_gradoalcolico = 12.7m,
                mm_tipostoccaggio = "C", mm_volumeconfezioni = 0.75m, mm_numeroconfezioni = 1000, mm_tipodocumento = "EAD",
                mm_hhnumdaa = "26ITABC00000000000001", mm_dataemissione = new DateTime(2026, 12, 14), mm_siglacee = "IT",
                mm_accisaintestatario = "IT00XYZ00002", mm_causalemovimentazione = 2, mm_note = " ", mm_numlocaledaa = "001"
            };
            // A "G" row with few fields filled; the fourth record is checked only for its date,
            // type and note.
            MOVHHDAA giacenza = new MOVHHDAA
            {
                mm_nomefile = "XXXX", mm_dataspedizione = new DateTime(2026, 12, 14), mm_tiporecord = "C", mm_tiporichiesta = "I",
                mm_tiporegistro = "R", mm_codiceufficio = "IT0001", mm_annoprotocollo = 2026, mm_numeroprotocollo = "123",
                mm_progressivorecord = 2, mm_tipomovimentazione = "G", mm_prodotto_cpa = "B000", mm_qta_lt_idrati = 1000m,
                mm_tipostoccaggio = "S", mm_tipodocumento = "", mm_dataemissione = new DateTime(2026, 12, 14), mm_note = "giacenza", mm_numlocaledaa = ""
            };
            // The guarantee row, written as the last record, where 100m and 900m become 100.00 and
            // 900.00.
            MOVHHACC garanzia = new MOVHHACC
            {
                ma_nomefile = "XXXX", ma_datagaranzia = new DateTime(2026, 12, 14), ma_tiporecord = "F", ma_tiporichiesta = "I",
                ma_impegnato = 100m, ma_disponibile = 900m, ma_note = ""
            };
            // The list order sets the record order: the outgoing movement is written before the
            // stock row.
            Prove.Imposta(a, "MOVIMENTI", new List<MOVHHDAA> { scarico, giacenza });
            Prove.Imposta(a, "GARANZIE", new List<MOVHHACC> { garanzia });
            return a;
        }

        [Fact]
        public void FileGiornaliero_ScrittoFirmatoInviato()
        {
            // A fresh folder per test keeps this test's files apart from other tests' files.
            string cartella = Prove.Cartella();
            CAccise a = Accise(cartella, Prove.P12);
            Prove.FileUfficio(servizio, "AB121214.J01.p7m", "Esito\r\n" + "IE815".PadRight(50) + "P".PadRight(40) + "26ITABC00000000000001");

            // MessaggioRitorno is passed as the assertion message, so a failure shows the reason
            // the step gave.
            Assert.True(Prove.Esegui(a, "ControllaParametri"), a.MessaggioRitorno);
            Assert.True(Prove.Esegui(a, "PreparaNomeFlusso"));
            Assert.True(Prove.Esegui(a, "ScriviFlusso"), a.MessaggioRitorno);
            Assert.True(Prove.Esegui(a, "FirmaFlusso"), a.MessaggioRitorno);
            // InviaFlusso is the only step called with an argument, passed here as false.
            Assert.True(Prove.Esegui(a, "InviaFlusso", false), a.MessaggioRitorno);
            Assert.Equal("26ITABC00000000000001", a.MessaggioRitorno);

            // The file name joins the UA code with the month and day of the date given at
            // construction.
            string file = Path.Combine(cartella, "AB121214.C01");
            string[] righe = File.ReadAllLines(file);
            // One header, one ALCOAV summary line, two movements and one guarantee make five
            // lines, and the header's count field 00005 matches that total.
            Assert.Equal(5, righe.Length);
            // Checks the fixed-width header as far as its record count.
            Assert.StartsWith("AB12            AB121214.C01            01    01234567890     001 00005", righe[0]);
            Assert.Equal("ALCOAVIT00ABC0000100000000A01234567890     \t2\t0\t0\t1\t0\t0\t4\t", righe[1]);
            // This record is checked only from its start here and at its end on the next line, so
            // fields in the middle are free to change.
            Assert.StartsWith("ALCOAVIT00ABC0000120261214CI\tR\tIT0001\t2026\t123\t1\tB00022042\t0.00000\t\t750.50000\t\t\t95.25000\t12.70000\tC\t0.75000\t1000\tEAD\t", righe[2]);
            Assert.EndsWith("\tS\t002\t002\t\t.\t1\t001\t1\t", righe[2]);
            Assert.Contains("\t20261214\t\t\t\tG\t\t\t\tgiacenza\t", righe[3]);
            Assert.Equal("ALCOAVIT00ABC0000120261214FI\tC\t100.00\t0.00\t0.00\t0.00\t900.00\t\t\t", righe[4]);
            // Reading the signed content back must give the unsigned file byte for byte.
            byte[] firmato = File.ReadAllBytes(file + ".p7m");
            Assert.Equal(File.ReadAllBytes(file), new cFirmaDigitale().LeggiFirmatoDigitaleInByte(firmato));
            // The service's TelematicoProva folder must hold the same signed bytes, which shows
            // the file was sent unchanged.
            Assert.Equal(firmato, File.ReadAllBytes(Path.Combine(servizio.Cartella, "TelematicoProva", "AB121214.C01.p7m")));
        }

        [Fact]
        public void ImpostazioneMancante_SegnalataInMessaggioRitorno()
        {
            string cartella = Prove.Cartella();
            // The certificate path names a file that is never created.
            CAccise a = Accise(cartella, Path.Combine(cartella, "manca.p12"));
            // Blanks a field Accise has just set, so only this setting and the certificate are
            // missing.
            Prove.Imposta(a, "CODICEUA", "");

            // ControllaParametri reports failure, and MessaggioRitorno collects one line per
            // missing item, in this order, each ending with Environment.NewLine.
            Assert.False(Prove.Esegui(a, "ControllaParametri"));
            Assert.Equal("Manca il codice dell'utente abilitato. " + Environment.NewLine
                + "Manca il file certificato (P12) per la firma dei file. " + Environment.NewLine, a.MessaggioRitorno);
        }
    }
}

/*
 * Tests the e-AD message classes through nested subclasses whose LeggiImpostazioni override takes
 * the settings from Prove.ImpostaMessaggio and a folder of their own. Each test fills the
 * message's data, places the office's signed outcome with Prove.FileUfficio, and calls
 * PreparaInviaFile. Inviato then checks the file written, its signature, the copy the service
 * received and MessaggioRitorno, and returns the records for test-specific checks.
 */
using System;
using System.IO;
using Accise.Libreria;
using Xunit;

namespace AcciseAuto.Tests
{
    /// <summary>
    /// The e-AD messages as the e-AD forms fill and send them. The company's TABHHDIBE is on SQL Server,
    /// which this machine lacks: each class below takes the settings from the test instead. Each
    /// test leaves the office's outcome in the stand-in; the client reads the part after the
    /// user's (AB12) line into MessaggioRitorno.
    /// </summary>
    [Collection("Dogane")]
    public class MessaggiTests
    {
        /// <summary>
        /// Inviato expects MessaggioRitorno to equal this text's second line exactly, with its
        /// CRLF.
        /// </summary>
        const string ESITO = "AB12 esito\r\nARC:26ITABC00000000000001\r\n";
        readonly CustomsService.Servizio servizio;

        public MessaggiTests(ServizioDogane f)
        {
            servizio = f.Servizio;
        }

        /// <summary>
        /// The four nested classes share one shape: a fresh folder per instance and the settings
        /// given in place of the stored ones.
        /// </summary>
        class IE810 : cIE810
        {
            public string Cartella = Prove.Cartella();
            public IE810() : base("PROVA", "", "") { }
            /// <summary>
            /// The override sets the fields and reports success, so PreparaInviaFile goes on as if
            /// the settings had been read.
            /// </summary>
            protected override bool LeggiImpostazioni() { Prove.ImpostaMessaggio(this, Cartella); return true; }
        }

        class IE813 : cIE813
        {
            public string Cartella = Prove.Cartella();
            public IE813() : base("PROVA", "", "") { }
            protected override bool LeggiImpostazioni() { Prove.ImpostaMessaggio(this, Cartella); return true; }
        }

        class IE818 : cIE818
        {
            public string Cartella = Prove.Cartella();
            public IE818() : base("PROVA", "", "") { }
            protected override bool LeggiImpostazioni() { Prove.ImpostaMessaggio(this, Cartella); return true; }
        }

        class FirmaFile : cFirmaFile
        {
            public string Cartella = Prove.Cartella();
            public FirmaFile() : base("PROVA", "", "") { }
            protected override bool LeggiImpostazioni() { Prove.ImpostaMessaggio(this, Cartella); return true; }
        }

        /// <summary>
        /// The file written, signed, sent and its outcome read; returns its records, the first of
        /// them CAccise's header with the count given (0: a file not written here).
        /// </summary>
        string[] Inviato(cMessaggioAccise m, string file, int record)
        {
            // The file is read before the checks, so a missing file fails here with an IO
            // exception.
            string[] righe = File.ReadAllLines(file);
            byte[] firmato = File.ReadAllBytes(file + ".p7m");
            // The signed bytes, once the content is taken back out, must equal the written file.
            Assert.Equal(new cFirmaDigitale().LeggiFirmatoDigitaleInByte(firmato), File.ReadAllBytes(file));
            // The service keeps the signed file under TelematicoProva with the same name plus
            // .p7m.
            Assert.Equal(firmato, File.ReadAllBytes(Path.Combine(servizio.Cartella, "TelematicoProva", Path.GetFileName(file) + ".p7m")));
            Assert.Equal("ARC:26ITABC00000000000001\r\n", m.MessaggioRitorno);
            // The count includes the header, so a message with one data line expects 00002. A
            // record of 0 skips this check for files not written by the message class.
            if (record > 0) Assert.Equal("AB12            " + Path.GetFileName(file) + "            01    01234567890     001 " + record.ToString("00000"), righe[0]);
            return righe;
        }

        [Fact]
        public void IE810_Annullamento()
        {
            // Object initialiser syntax sets CodiceDitta right after construction.
            IE810 m = new IE810 { CodiceDitta = "PROVA" };
            m.Annullamento.ARCRiferimento = "26ITABC00000000000001";
            m.Annullamento.DataTrasmissione = new DateTime(2026, 12, 13);
            m.Annullamento.MotivoAnnullamento = "0";
            m.Annullamento.AnnullamentoInformazioni = "Ordine annullato";
            m.Annullamento.LinguaAnnullamentoInformazioni = "it";
            // The outcome's name follows DataTrasmissione's month and day, which is also what the
            // sent file is named after.
            Prove.FileUfficio(servizio, "AB121213.J01.p7m", ESITO);
            m.PreparaInviaFile();

            // The header and one M record make 2.
            string[] righe = Inviato(m, Path.Combine(m.Cartella, "AB121213.C01"), 2);
            Assert.Equal("IE810IT00ABC0000120261213M\t26ITABC00000000000001\t0\tOrdine annullato\tit\t", righe[1]);
        }

        [Fact]
        public void IE813_CambioDestinazione()
        {
            IE813 m = new IE813 { CodiceDitta = "PROVA" };
            cCambioDestinazione c = m.CambioDestinazione;
            c.ARCRiferimento = "26ITABC00000000000001";
            c.DataTrasmissione = new DateTime(2026, 12, 15);
            // The duration and its unit are written unit first, as "D\t2" in the M record.
            c.DurataTrasporto = 2;
            c.UmDurataTrasporto = "D";
            c.DestinatarioDenominazione = "Enoteca Rossi";
            // The amount is written with two decimals, as 1500.00 at the end of the M record.
            c.GaranziaTrasportatoreImportoCauzione = 1500m;
            // Each transport detail becomes its own T record after the M record, so two details
            // give 4 records with the header.
            c.DettagliTrasporto.Add(new cDettagliTrasporto { UnitaTrasporto = 3, IdentificativoUnitaTrasporto = "AB123CD" });
            c.DettagliTrasporto.Add(new cDettagliTrasporto { UnitaTrasporto = 3, IdentificativoUnitaTrasporto = "EF456GH" });
            Prove.FileUfficio(servizio, "AB121215.J01.p7m", ESITO);
            m.PreparaInviaFile();

            string[] righe = Inviato(m, Path.Combine(m.Cartella, "AB121215.C01"), 4);
            Assert.StartsWith("IE813IT00ABC0000120261215M\t26ITABC00000000000001\tD\t2\t0\t", righe[1]);
            Assert.Contains("\tEnoteca Rossi\t", righe[1]);
            Assert.EndsWith("\t1500.00\t", righe[1]);
            Assert.Equal("IE813IT00ABC0000120261215T\t3\tAB123CD\t\t\t\t\t", righe[2]);
            Assert.Equal("IE813IT00ABC0000120261215T\t3\tEF456GH\t\t\t\t\t", righe[3]);
        }

        [Fact]
        public void IE818_Ricevimento()
        {
            IE818 m = new IE818 { CodiceDitta = "PROVA" };
            m.Ricevimento.ARCRiferimento = "26ITABC00000000000001";
            m.Ricevimento.DataTrasmissione = new DateTime(2026, 12, 16);
            m.Ricevimento.DataArrivoProdotti = new DateTime(2026, 12, 15);
            m.Ricevimento.NumeroProgressivoDAA = 1;
            // The outcome code is written as given, after the arrival date, in the M record.
            m.Ricevimento.EsitoGlobaleRicezione = 21;
            Prove.FileUfficio(servizio, "AB121216.J01.p7m", ESITO);
            m.PreparaInviaFile();

            string[] righe = Inviato(m, Path.Combine(m.Cartella, "AB121216.C01"), 2);
            Assert.StartsWith("IE818IT00ABC0000120261216M\t26ITABC00000000000001\t1\t20261215\t21\t0\t", righe[1]);
        }

        [Fact]
        public void FirmaFile_FirmaEInviaUnFileEsistente()
        {
            FirmaFile m = new FirmaFile { CodiceDitta = "PROVA" };
            // The outcome file J07 pairs with this C07, in the same way J01 pairs with C01.
            m.NomeFile = Path.Combine(m.Cartella, "AB121214.C07");
            // The file exists before the send and is only signed and sent, so Inviato is given 0
            // and its header is not checked.
            File.WriteAllText(m.NomeFile, "AB12 file di prova\r\n");
            Prove.FileUfficio(servizio, "AB121214.J07.p7m", ESITO);
            m.PreparaInviaFile();

            Inviato(m, m.NomeFile, 0);
        }
    }
}

/*
 * Shared sequence for excise message files: PreparaInviaFile reads the company's settings, checks
 * them, picks a free file name, writes the header plus the subclass's records, then signs and
 * sends through Accise.Libreria. Subclasses supply TipoMessaggio, DataFlusso and Record, and can
 * turn off ScriveFile. Settings land in protected fields that every later step reads, so
 * LeggiImpostazioni has to run first. CodiceDitta must be set beforehand because it selects the
 * settings row. Errors pile up as lines in MessaggioRitorno until signing and sending replace it.
 */
using Accise.Libreria;
using AcciseAuto.ModelDB;
using AcciseAuto.Properties;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace AcciseAuto
{
    /// <summary>
    /// What the e-AD messages (cIE810, cIE813, cIE818) and cFirmaFile share with CAccise: read the
    /// excise settings of the company, check them, name the file, write it, sign it, send it and
    /// leave the outcome in MessaggioRitorno. The file has CAccise's header record, then the
    /// records that the message class writes from the properties set.
    /// </summary>
    public abstract class cMessaggioAccise
    {
        /// <summary>
        /// Prefix of the extension; PreparaNomeFlusso appends a two-digit counter, so ".C" becomes
        /// ".C01".
        /// </summary>
        private readonly string ESTENSIONE_INVIO = ".C";

        protected bool AmbienteReale = false;
        protected string ConnessioneArcproc = "";
        protected string ConnessioneAzienda = "";

        protected string CartellaDestinazione;
        protected string CodiceUA;
        protected string SezioneDoganale;
        protected string CodiceFiscalePartitaIva;
        protected Int16 ProgressivoSede;
        protected string CodiceAccisa;
        protected string UtenteTelematico;
        protected string PasswordTelematico;
        protected string FileCertificato;
        protected string PasswordKeystore;

        /// <summary>
        /// Stays empty until PreparaNomeFlusso finds a free name; ScriviFlusso, RecordTesta and the
        /// signing step all read it.
        /// </summary>
        protected string NomeCompletoFlusso = "";

        public string CodiceDitta { get; set; }
        public string MessaggioRitorno { get; set; }

        protected cMessaggioAccise(string pAmbienteReale, string pConnessioneArcproc, string pConnessioneAzienda)
        {
            // As in CAccise, only the exact text "REALE" selects the real environment.
            AmbienteReale = (pAmbienteReale == "REALE");
            ConnessioneArcproc = pConnessioneArcproc;
            ConnessioneAzienda = pConnessioneAzienda;
            // The text starts empty so that the first error line begins it; each later step
            // appends a line ending in a newline.
            MessaggioRitorno = "";
        }

        /// <summary>Message type written at the start of each record, e.g. "IE810".</summary>
        protected abstract string TipoMessaggio { get; }

        /// <summary>Date of the message: the file is named after it.</summary>
        protected abstract DateTime DataFlusso { get; }

        /// <summary>The records of the message, after the header record.</summary>
        protected abstract List<string> Record();

        /// <summary>False where the file exists already and is only signed and sent.</summary>
        protected virtual bool ScriveFile { get { return true; } }

        /// <summary>
        /// Record 1 of the company's TABHHDIBE, else the application settings, as CAccise does.
        /// </summary>
        protected virtual bool LeggiImpostazioni()
        {
            bool ritorno = true;
            try
            {
                using (AZIENDADB ctx = new AZIENDADB(ConnessioneAzienda))
                {
                    // Only the settings row numbered 1 of the current company is read; when there
                    // is none, every value comes from Settings below, and the two sources are
                    // never mixed.
                    TABHHDIBE dibe = ctx.dsTABHHDIBE.FirstOrDefault(f => f.codditt == CodiceDitta && f.tb_coddibe == 1);

                    if (dibe != null)
                    {
                        CartellaDestinazione = dibe.tb_cartelladestinazione;
                        CodiceUA = dibe.tb_codiceua;
                        SezioneDoganale = dibe.tb_sezionedoganale;
                        CodiceFiscalePartitaIva = dibe.tb_codfiscpariva;
                        // A progressive that is blank or not a number, such as "A", falls back to
                        // 1, which RecordTesta writes as "001".
                        if (!Int16.TryParse(dibe.tb_progressivosede, out ProgressivoSede))
                        {
                            ProgressivoSede = 1;
                        }
                        CodiceAccisa = dibe.tb_codacc;
                        UtenteTelematico = dibe.tb_utentetelematico;
                        PasswordTelematico = dibe.tb_passwordtelematico;
                        FileCertificato = dibe.tb_filecertificato;
                        PasswordKeystore = dibe.tb_passwordkeystore;
                    }
                    else
                    {
                        // Every company without a settings row shares these same values for folder
                        // and credentials.
                        CartellaDestinazione = Settings.Default.CartellaDestinazione;
                        CodiceUA = Settings.Default.CodiceUA;
                        SezioneDoganale = Settings.Default.SezioneDoganale;
                        CodiceFiscalePartitaIva = Settings.Default.CodiceFiscalePartitaIva;
                        ProgressivoSede = Settings.Default.ProgressivoSede;
                        CodiceAccisa = Settings.Default.CodiceAccisa;
                        UtenteTelematico = Settings.Default.UtenteTelematico;
                        PasswordTelematico = Settings.Default.PasswordTelematico;
                        FileCertificato = Settings.Default.FileCertificato;
                        PasswordKeystore = Settings.Default.PasswordKeystore;
                    }
                }
            }
            catch (Exception ex)
            {
                // A failure here, such as an unreachable database, stops the sequence because
                // PreparaInviaFile checks this result.
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore LeggiImpostazioni: " + ex.Message + Environment.NewLine;
            }
            return ritorno;
        }

        /// <summary>CAccise's checks and texts, for the values this file uses.</summary>
        private bool ControllaParametri()
        {
            bool ritorno = true;

            // Folder and identity values are checked only when this class writes the file; the
            // credentials and certificate below are checked in every case, since signing and
            // sending need them.
            if (ScriveFile)
            {
                // Checks do not stop at the first problem: each failed check appends its own
                // message and clears ritorno, so one call reports every missing value.
                if (string.IsNullOrEmpty(CartellaDestinazione) || !Directory.Exists(CartellaDestinazione))
                {
                    MessaggioRitorno = MessaggioRitorno + "Manca la cartella di destinazione" + Environment.NewLine;
                    ritorno = false;
                }
                if (string.IsNullOrEmpty(CodiceFiscalePartitaIva))
                {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice fiscale/partita iva dell'utente abilitato (speditore). " + Environment.NewLine;
                    ritorno = false;
                }
                if (string.IsNullOrEmpty(CodiceAccisa))
                {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice accisa dell'utente abilitato (speditore). " + Environment.NewLine;
                    ritorno = false;
                }
                if (string.IsNullOrEmpty(CodiceUA))
                {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice dell'utente abilitato. " + Environment.NewLine;
                    ritorno = false;
                }
                else if (CodiceUA.Length != 4)
                {
                    MessaggioRitorno = MessaggioRitorno + "Lunghezza errata codice utente abilitato. Deve essere di 4 caratteri. " + Environment.NewLine;
                    ritorno = false;
                }
                if (string.IsNullOrEmpty(SezioneDoganale))
                {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice sezione doganale. " + Environment.NewLine;
                    ritorno = false;
                }
            }

            if (string.IsNullOrEmpty(UtenteTelematico))
            {
                MessaggioRitorno = MessaggioRitorno + "Manca il nome utente per l'accesso al sistema telematico dell'Agenzia. " + Environment.NewLine;
                ritorno = false;
            }
            if (string.IsNullOrEmpty(PasswordTelematico))
            {
                MessaggioRitorno = MessaggioRitorno + "Manca la password per l'accesso al sistema telematico dell'Agenzia. " + Environment.NewLine;
                ritorno = false;
            }
            // This only confirms that the certificate path exists when checked, not that
            // PasswordKeystore opens it.
            if (string.IsNullOrEmpty(FileCertificato) || !File.Exists(FileCertificato))
            {
                MessaggioRitorno = MessaggioRitorno + "Manca il file certificato (P12) per la firma dei file. " + Environment.NewLine;
                ritorno = false;
            }
            if (string.IsNullOrEmpty(PasswordKeystore))
            {
                MessaggioRitorno = MessaggioRitorno + "Manca la password per la firma dei file. " + Environment.NewLine;
                ritorno = false;
            }
            return ritorno;
        }

        /// <summary>
        /// The first free name CodiceUA + MMdd + ".C01" ... ".C98" in the destination folder, as
        /// CAccise names its file.
        /// </summary>
        protected virtual bool PreparaNomeFlusso()
        {
            NomeCompletoFlusso = "";
            // Tries counters 1 to 98. With CodiceUA "AB12" and MMdd "0305", the first candidate is
            // "AB120305.C01"; if .C01 and .C02 already exist, the result is .C03.
            for (int i = 1; i < 99; i++)
            {
                // The name holds only month and day, so the same day of different years shares one
                // counter sequence in the folder.
                string sNome = CodiceUA + DataFlusso.ToString("MMdd") + ESTENSIONE_INVIO + i.ToString("00");
                if (!File.Exists(Path.Combine(CartellaDestinazione, sNome)))
                {
                    NomeCompletoFlusso = Path.Combine(CartellaDestinazione, sNome);
                    return true;
                }
            }
            // Reached only when all 98 names for that day are taken.
            MessaggioRitorno = MessaggioRitorno + "Errore PreparaNomeFlusso: troppi file nello stesso giorno." + Environment.NewLine;
            return false;
        }

        private bool ScriviFlusso()
        {
            // Starts false, so any exception below leaves the result false.
            bool ritorno = false;
            try
            {
                // Record runs before the file is opened, so an exception thrown by the subclass
                // leaves no file created.
                List<string> righe = Record();
                // FileMode.Create overwrites an existing file. ASCII encoding writes characters
                // outside ASCII, such as accented letters, as "?".
                using (TextWriter tr = new StreamWriter(new FileStream(NomeCompletoFlusso, FileMode.Create), Encoding.ASCII))
                {
                    // The count includes the header itself: one body record gives 2, written as
                    // "00002".
                    tr.WriteLine(RecordTesta(righe.Count + 1));
                    foreach (string sRiga in righe)
                    {
                        tr.WriteLine(sRiga);
                    }
                }
                ritorno = true;
            }
            catch (Exception ex)
            {
                MessaggioRitorno = MessaggioRitorno + "Errore PreparaFlusso: " + ex.Message + Environment.NewLine;
            }
            return ritorno;
        }

        /// <summary>CAccise's header record.</summary>
        private string RecordTesta(int NumeroRecord)
        {
            // The layout is fixed-width: the gaps between fields are runs of padded blanks, so
            // each field must keep its width for the later ones to sit at their offsets.
            StringBuilder s = new StringBuilder(500);
            s.Append(CodiceUA);
            // " ".PadRight(12) yields exactly 12 spaces.
            s.Append(" ".PadRight(12));
            s.Append(Path.GetFileName(NomeCompletoFlusso));
            s.Append(" ".PadRight(12));
            s.Append(SezioneDoganale);
            s.Append(" ".PadRight(4));
            // Padded on the right to 16 characters, so an 11-character value gets 5 trailing
            // spaces.
            s.Append(CodiceFiscalePartitaIva.PadRight(16, ' '));
            // ProgressivoSede 1 becomes "001" and 12 becomes "012".
            s.Append(ProgressivoSede.ToString().PadLeft(3, '0'));
            s.Append(" ");
            s.Append(NumeroRecord.ToString().PadLeft(5, '0'));
            return s.ToString();
        }

        /// <summary>
        /// Start of each record: message type, excise code of the sender, date, record type.
        /// </summary>
        protected StringBuilder InizioRecord(string TipoRecord)
        {
            StringBuilder s = new StringBuilder(500);
            s.Append(TipoMessaggio);
            // Padding the excise code to 12 puts the date at a fixed offset. TipoMessaggio and
            // DataFlusso come from the subclass, so its data must be filled before this runs.
            s.Append(CodiceAccisa.PadRight(12, ' '));
            s.Append(DataFlusso.ToString("yyyyMMdd"));
            s.Append(TipoRecord);
            // The tab closes the fixed part. Campo then adds one tab after each field, so every
            // record ends with a trailing tab.
            s.Append('\u0009');
            return s;
        }

        /// <summary>Appends one field and its tab; dates as yyyyMMdd, amounts with a dot.</summary>
        protected static void Campo(StringBuilder s, object valore)
        {
            if (valore is DateTime)
            {
                // Dates use the same yyyyMMdd form as the record start; an unset DateTime is
                // written "00010101".
                s.Append(((DateTime)valore).ToString("yyyyMMdd"));
            }
            else if (valore is decimal)
            {
                // "0.00" follows the current culture, so an Italian culture gives "12,50", which
                // the Replace turns into "12.50".
                s.Append(((decimal)valore).ToString("0.00").Replace(",", "."));
            }
            else if (valore != null)
            {
                // Strings are trimmed; a null value writes nothing, but the tab below is still
                // added, so the column positions hold.
                s.Append(valore.ToString().Trim());
            }
            s.Append('\u0009');
        }

        /// <summary>
        /// Each step runs only if every earlier one succeeded; signing and sending are
        /// Accise.Libreria's (Funzioni.FirmaFlusso, Funzioni.InviaFlusso), which replace
        /// MessaggioRitorno with their outcome.
        /// </summary>
        public void PreparaInviaFile()
        {
            // Each step runs only when ritorno is still true, so the first failure skips
            // everything after it.
            bool ritorno = LeggiImpostazioni();
            if (ritorno) ritorno = ControllaParametri();
            if (ritorno) ritorno = PreparaNomeFlusso();
            // When ScriveFile is false the file is not written, and signing uses
            // NomeCompletoFlusso as PreparaNomeFlusso left it.
            if (ritorno && ScriveFile) ritorno = ScriviFlusso();

            if (ritorno)
            {
                try
                {
                    cNomeFlusso nf = new cNomeFlusso(NomeCompletoFlusso);
                    // A property cannot be passed by ref, so the text is copied into a local; it
                    // is written back after signing, whether or not signing succeeded.
                    string msg = MessaggioRitorno;
                    ritorno = Funzioni.FirmaFlusso(FileCertificato, PasswordKeystore, nf.NomeCompletoFlusso, nf.NomeCompletoFlussoP7M, ref msg);
                    if (ritorno)
                    {
                        // Sending happens only after signing has succeeded.
                        ritorno = Funzioni.InviaFlusso(UtenteTelematico, PasswordTelematico, AmbienteReale, nf, ref msg);
                    }
                    MessaggioRitorno = msg;
                }
                catch (Exception ex)
                {
                    // msg is written back only on normal completion, so after an exception this
                    // line appends to the text held before signing began.
                    MessaggioRitorno = MessaggioRitorno + "Errore InviaFlusso: " + ex.Message + Environment.NewLine;
                }
            }
        }
    }
}

/*
 * Builds a tab- and space-padded excise text file from pending movement and guarantee rows in the
 * company database, signs it, uploads it through the customs service wrapper and reads back the
 * outcome. PreparaInviaFile is the only public entry point. It runs LeggiImpostazioni,
 * CaricaDocumento, ControllaParametri, PreparaNomeFlusso, ScriviFlusso, FirmaFlusso and
 * InviaFlusso in that order, and each step runs only if the previous one returned true. Upper-case
 * fields hold raw settings, mixed-case fields hold the checked copies, and the derived file names
 * are shared by the writing, signing and sending steps. Messages build up in MessaggioRitorno, and
 * only a successful run in the real environment stamps the rows with the sent file name.
 */
using Accise.Libreria;
using AcciseAuto.ModelDB;
using AcciseAuto.Properties;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;

namespace AcciseAuto
    {
    public class CAccise
        {



        /// <summary>
        /// File names and full paths, all derived by PreparaNomeFlusso from CodiceUA, the
        /// processing date and the first free progressive; they stay null until that step succeeds.
        /// </summary>
        private string CodiceUA;
        private string NomeFlusso;
        private string NomeCompletoFlusso;
        private string NomeFlussoP7M;
        private string NomeCompletoFlussoP7M;
        private string NomeFlussoSenzaEstensione;
        private string NomeFlussoP7M_RISPOSTA;
        private string NomeCompletoFlussoP7M_RISPOSTA;
        private string NomeFlussoP7M_ESITO;
        private string NomeCompletoFlussoP7M_ESITO;
        private string NomeCompletoFlusso_ESITO;

        /// <summary>
        /// Suffixes that tell the variants apart: plain file to send, signed copy, response file
        /// and outcome file.
        /// </summary>
        private readonly string ESTENSIONE_FIRMA = ".p7m";
        private readonly string ESTENSIONE_INVIO = ".C";
        private readonly string ESTENSIONE_RISPOSTA = ".D";
        private readonly string ESTENSIONE_ESITO = ".J";
        /// <summary>
        /// Checked working values. ControllaParametri sets each one only when the raw upper-case
        /// value passes its check, so a failed check leaves the working field null.
        /// </summary>
        private string SezioneDoganale;
        private string CodiceUfficioDoganale;
        private string CodiceFiscalePartitaIva;
        private Int16 ProgressivoSede;
        private string CartellaDestinazione;
        private string CodiceAccisa;
        /// <summary>
        /// Supplies the month and day used in the file name.
        /// </summary>
        private DateTime DataElaborazione;
        /// <summary>
        /// Record count written in the header. It stays 0 unless the file type is ALCOAV.
        /// </summary>
        private Int32 NumeroRecord;
        private Int32 TipologiaGaranti;
        private string ContoGaranziaSpeditore;
        private string TipologiaGaranziaSpeditore;
        private string TipoImballaggio;
        private string UtenteTelematico;
        private string PasswordTelematico;
        private string FileCertificato;
        private string PasswordKeystore;

        private string ConnessioneArcproc = "";
        /// <summary>
        /// Filled by CaricaDocumento after its context is disposed, then reused by the writers and
        /// reattached by InserisceNomeFile.
        /// </summary>
        private List< MOVHHDAA> MOVIMENTI;
        private List< MOVHHACC> GARANZIE;
        private string ConnessioneAzienda = "";
        /// <summary>
        /// True only when the constructor received exactly "REALE". It selects the live service and
        /// allows the final stamping of rows.
        /// </summary>
        private bool AmbienteReale = false;
        /// <summary>
        /// File type code, written at the start of each record, that picks the record layout. Only
        /// "ALCOAV" makes ScriviFlusso write detail rows and return true.
        /// </summary>
        private string TIPOFILE = "";

        private string SpeditoreCodiceIdentificativo;
        private string SpeditoreDenominazione;
        private string SpeditoreIndirizzo;
        private string SpeditoreNumeroCivico;
        private string SpeditoreCAP;
        private string SpeditoreCitta;

        private string LuogoSpedizioneCodiceIdentificativo;
        private string LuogoSpedizioneDenominazione;
        private string LuogoSpedizioneIndirizzo;
        private string LuogoSpedizioneNumeroCivico;
        private string LuogoSpedizioneCAP;
        private string LuogoSpedizioneCitta;

        /// <summary>
        /// Raw values as read by LeggiImpostazioni, either from the TABHHDIBE row or from
        /// application settings, before any check or trim.
        /// </summary>
        private string SPEDITORECFPIVA;
        private string SPEDITOREACCISA;
        private string SPEDITOREDENOMINAZIONE;
        private string SPEDITORELOCALITA;
        private string SPEDITORECAP;
        private string SPEDITORENUMEROCIVICO;
        private string SPEDITOREINDIRIZZO;
        private string SPEDITORECONTOGARANZIA;
        private int TIPOLOGIAGARANTI;
        private string SPEDITORETIPOLOGIAGARANZIA;
        private string LUOGOSPEDLOCALITA;
        private string LUOGOSPEDCAP;
        private string LUOGOSPEDNUMEROCIVICO;
        private string LUOGOSPEDINDIRIZZO;
        private string LUOGOSPEDACCISA;
        private string LUOGOSPEDDENOMINAZIONE;
        private string PROGRESSIVOSEDE;
        private string CODICEUA;
        private string UTENTETELEMATICO;
        private string PASSWORDKEYSTORE;
        private string PASSWORDTELEMATICO;
        private string TIPOIMBALLAGGIO;
        private string FILECERTIFICATO;
        private string CARTELLADESTINAZIONE;
        private string UFFICIODOGANALE;
        private string SEZIONEDOGANALE;
        /// <summary>
        /// Loaded from REGPROP by LeggiImpostazioni, or set to empty when the property row is
        /// missing.
        /// </summary>
        private string ELENCO_UM_SCATOLE;

        /// <summary>
        /// Collects messages from every step and ends up in RisultatoAccise.txt. FirmaFlusso and
        /// the outcome branch of InviaFlusso replace it rather than append to it.
        /// </summary>
        public string MessaggioRitorno { get; set; }
        /// <summary>
        /// Final outcome of PreparaInviaFile. It becomes true only when every step succeeded,
        /// including stamping in the real environment.
        /// </summary>
        public bool Esito { get; private set; }

        /// <summary>
        /// No database or file access happens here. The comparison with "REALE" is case-sensitive,
        /// so "reale", null or any other value selects the test environment.
        /// </summary>
        public CAccise(string pAmbienteReale, string pTipoFile, DateTime pDataFile, string pConnessioneArcproc, string pConnessioneAzienda)
            {
            AmbienteReale = (pAmbienteReale == "REALE");
            TIPOFILE = pTipoFile;
            DataElaborazione = pDataFile;
            MessaggioRitorno = "";
            NumeroRecord = 0;
            ConnessioneArcproc = pConnessioneArcproc;
            ConnessioneAzienda = pConnessioneAzienda;
            }

        /// <summary>
        /// Returns false and appends the exception text and stack trace on any database error. In
        /// that case MOVIMENTI may hold only part of its rows and GARANZIE may still hold the
        /// previous run's list.
        /// </summary>
        private bool CaricaDocumento()
            {
            bool ritorno = false;

            try
                {                
                // Both lists are fully built inside one context, so the entities stay detached
                // once it is disposed. InserisceNomeFile has to reattach them for that reason.
                using (AZIENDADB ctx = new AZIENDADB(ConnessioneAzienda))
                    {
                    MOVIMENTI = new List<MOVHHDAA>();

                    // Picks rows whose file-name column still holds the fixed literal. Movements
                    // come ordered by shipping date and then by progressive record, which is the
                    // order they are written to the file.
                    foreach (MOVHHDAA item in ctx.dsMOVHHDAA
                        .Where(f => f.mm_nomefile == "XXXX")
                            .OrderBy(f => f.mm_dataspedizione)
                                .ThenBy(f => f.mm_progressivorecord))
                        {
                        MOVIMENTI.Add(item);
                        }

                    // Each call starts fresh lists, so repeated calls do not add duplicates.
                    GARANZIE = new List<MOVHHACC>();

                    // Guarantees whose file-name column holds the same literal, ordered by
                    // guarantee date.
                    foreach (MOVHHACC item in ctx.dsMOVHHACC
                        .Where(f => f.ma_nomefile == "XXXX")
                            .OrderBy(f => f.ma_datagaranzia))
                        {
                        GARANZIE.Add(item);
                        }

                    }

                ritorno = true;
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore CaricaDocumento: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }

            return ritorno;
            }

        /// <summary>
        /// Reads the carton unit list from the ARCPROC database, then the shipping data from the
        /// company table row with code 1. Application settings replace that row only when it is
        /// missing, not when some of its columns are empty. Any exception makes the method return
        /// false.
        /// </summary>
        private bool LeggiImpostazioni()
            {
            bool ritorno = true;
            try
                {
                using (ARCPROCDB ctxa = new ARCPROCDB(ConnessioneArcproc))
                    {
                    // Looks up one property by its three key columns. A missing row gives an empty
                    // list, not an error.
                    REGPROP reg = ctxa.dsREGPROP.FirstOrDefault(f => f.rp_liv1 == "BS15TELE" && f.rp_liv2 == "OPZIONI" && f.rp_nomprop == "UMCartoneScatola");
                    if (reg != null)
                        {
                        ELENCO_UM_SCATOLE = reg.rp_valprop;
                        }
                    else
                        {
                        ELENCO_UM_SCATOLE = "";
                        }
                    }

                using (AZIENDADB ctx = new AZIENDADB(ConnessioneAzienda))
                    {
                    // Only the row with code 1 is consulted. When it exists, every raw field comes
                    // from it, even if a column is null.
                    TABHHDIBE dibe = ctx.dsTABHHDIBE.FirstOrDefault(f => f.tb_coddibe == 1);

                    if (dibe != null)
                        {
                        SPEDITORECFPIVA = dibe.tb_codfiscpariva;
                        SPEDITOREACCISA = dibe.tb_codacc;
                        SPEDITOREDENOMINAZIONE = dibe.tb_speditoredenominazione;
                        SPEDITORELOCALITA = dibe.tb_speditorelocalita;
                        SPEDITORECAP = dibe.tb_speditorecap;
                        SPEDITORENUMEROCIVICO = dibe.tb_speditorenumerocivico;
                        SPEDITOREINDIRIZZO = dibe.tb_speditoreindirizzo;
                        SPEDITORECONTOGARANZIA = dibe.tb_speditorecontogaranzia;
                        // Reading Value throws when the column is null. The catch below then turns
                        // that into a false return and stops the chain.
                        TIPOLOGIAGARANTI = dibe.tb_tipologiagaranti.Value;
                        SPEDITORETIPOLOGIAGARANZIA = dibe.tb_speditoretipologiagaranzia;
                        LUOGOSPEDLOCALITA = dibe.tb_luogospedlocalita;
                        LUOGOSPEDCAP = dibe.tb_luogospedcap;
                        LUOGOSPEDNUMEROCIVICO = dibe.tb_luogospednumerocivico;
                        LUOGOSPEDINDIRIZZO = dibe.tb_luogospedindirizzo;
                        LUOGOSPEDACCISA = dibe.tb_luogospedaccisa;
                        LUOGOSPEDDENOMINAZIONE = dibe.tb_luogospeddenominazione;
                        PROGRESSIVOSEDE = dibe.tb_progressivosede;
                        // A missing or non-numeric value falls back to 1. For example "7" gives 7,
                        // while "abc" or null gives 1.
                        if (!Int16.TryParse(PROGRESSIVOSEDE, out ProgressivoSede))
                            {
                            ProgressivoSede = 1;
                            }
                        CODICEUA = dibe.tb_codiceua;
                        UTENTETELEMATICO = dibe.tb_utentetelematico;
                        PASSWORDKEYSTORE = dibe.tb_passwordkeystore;
                        PASSWORDTELEMATICO = dibe.tb_passwordtelematico;
                        TIPOIMBALLAGGIO = dibe.tb_tipoimballaggio;
                        FILECERTIFICATO = dibe.tb_filecertificato;
                        CARTELLADESTINAZIONE = dibe.tb_cartelladestinazione;
                        UFFICIODOGANALE = dibe.tb_ufficiodoganale;
                        SEZIONEDOGANALE = dibe.tb_sezionedoganale;
                        }
                    else
                        {
                        // Fallback when the table has no row with code 1. ProgressivoSede is set
                        // directly here, so PROGRESSIVOSEDE stays null in this branch.
                        CARTELLADESTINAZIONE = Settings.Default.CartellaDestinazione;
                        ProgressivoSede = Settings.Default.ProgressivoSede;
                        TIPOLOGIAGARANTI = Settings.Default.TipologiaGaranti;
                        TIPOIMBALLAGGIO = Settings.Default.TipoImballaggio;
                        SPEDITORETIPOLOGIAGARANZIA = Settings.Default.TipologiaGaranziaSpeditore;
                        SPEDITORECFPIVA = Settings.Default.CodiceFiscalePartitaIva;

                        CODICEUA = Settings.Default.CodiceUA;
                        SEZIONEDOGANALE = Settings.Default.SezioneDoganale;
                        SPEDITOREACCISA = Settings.Default.CodiceAccisa;
                        SPEDITOREDENOMINAZIONE = Settings.Default.SpeditoreDenominazione;
                        SPEDITOREINDIRIZZO = Settings.Default.SpeditoreIndirizzo;
                        SPEDITORENUMEROCIVICO = Settings.Default.SpeditoreNumeroCivico;
                        SPEDITORECAP = Settings.Default.SpeditoreCAP;
                        SPEDITORELOCALITA = Settings.Default.SpeditoreCitta;

                        LUOGOSPEDACCISA = Settings.Default.LuogoSpedizioneCodiceIdentificativo;
                        LUOGOSPEDDENOMINAZIONE = Settings.Default.LuogoSpedizioneDenominazione;
                        LUOGOSPEDINDIRIZZO = Settings.Default.LuogoSpedizioneIndirizzo;
                        LUOGOSPEDNUMEROCIVICO = Settings.Default.LuogoSpedizioneNumeroCivico;
                        LUOGOSPEDCAP = Settings.Default.LuogoSpedizioneCAP;
                        LUOGOSPEDLOCALITA = Settings.Default.LuogoSpedizioneCitta;
                        UFFICIODOGANALE = Settings.Default.CodiceUfficioDoganale;

                        UTENTETELEMATICO = Settings.Default.UtenteTelematico;
                        PASSWORDTELEMATICO = Settings.Default.PasswordTelematico;

                        FILECERTIFICATO = Settings.Default.FileCertificato;
                        PASSWORDKEYSTORE = Settings.Default.PasswordKeystore;
                        SPEDITORECONTOGARANZIA = Settings.Default.ContoGaranziaSpeditore;
                        }
                    }
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore LeggiImpostazioni: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }

            return ritorno;
            }

        /// <summary>
        /// Checks every required value without stopping at the first failure, so one run reports
        /// all missing items together. Each valid raw value is copied into its working field,
        /// usually trimmed. Returns false if any check failed.
        /// </summary>
        private bool ControllaParametri()
            {
            bool ritorno = true;

            try
                {
                if ((string.IsNullOrEmpty(CARTELLADESTINAZIONE)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la cartella di destinazione" + Environment.NewLine;
                    ritorno = false;
                    }
                if ((Directory.Exists(CARTELLADESTINAZIONE) == false))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la cartella di destinazione" + Environment.NewLine;
                    ritorno = false;
                    }
                else
                    {
                    // CartellaDestinazione is set only when the folder exists, and
                    // PreparaNomeFlusso and ScriviFlusso build paths on it.
                    CartellaDestinazione = CARTELLADESTINAZIONE;
                    }

                if ((string.IsNullOrEmpty(SPEDITORECFPIVA)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice fiscale/partita iva dell'utente abilitato (speditore). " + Environment.NewLine;
                    ritorno = false;
                    }
                else CodiceFiscalePartitaIva = SPEDITORECFPIVA;

                if ((string.IsNullOrEmpty(SPEDITOREACCISA)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice accisa dell'utente abilitato (speditore). " + Environment.NewLine;
                    ritorno = false;
                    }
                else
                    {
                    CodiceAccisa = SPEDITOREACCISA;
                    SpeditoreCodiceIdentificativo = SPEDITOREACCISA;
                    }

                if ((string.IsNullOrEmpty(CODICEUA)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice dell'utente abilitato. " + Environment.NewLine;
                    ritorno = false;
                    }
                else if ((CODICEUA.Length != 4))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Lunghezza errata codice utente abilitato. Deve essere di 4 caratteri. " + Environment.NewLine;
                    ritorno = false;
                    }
                else CodiceUA = CODICEUA;

                if ((string.IsNullOrEmpty(SEZIONEDOGANALE)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice sezione doganale. " + Environment.NewLine;
                    ritorno = false;
                    }
                else SezioneDoganale = SEZIONEDOGANALE;

                if ((string.IsNullOrEmpty(UFFICIODOGANALE)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice ufficio doganale. " + Environment.NewLine;
                    ritorno = false;
                    }
                else CodiceUfficioDoganale = UFFICIODOGANALE;

                if ((string.IsNullOrEmpty(SPEDITOREDENOMINAZIONE)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la denominazione dello speditore. " + Environment.NewLine;
                    ritorno = false;
                    }
                else SpeditoreDenominazione = SPEDITOREDENOMINAZIONE.Trim();

                if ((string.IsNullOrEmpty(SPEDITOREINDIRIZZO)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca l'indirizzo dello speditore. " + Environment.NewLine;
                    ritorno = false;
                    }
                else SpeditoreIndirizzo = SPEDITOREINDIRIZZO.Trim();

                if ((string.IsNullOrEmpty(SPEDITORENUMEROCIVICO)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il numero civico dello speditore. " + Environment.NewLine;
                    ritorno = false;
                    }
                else SpeditoreNumeroCivico = SPEDITORENUMEROCIVICO.Trim();

                if ((string.IsNullOrEmpty(SPEDITORECAP)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il CAP dello speditore. " + Environment.NewLine;
                    ritorno = false;
                    }
                else SpeditoreCAP = SPEDITORECAP.Trim();

                if ((string.IsNullOrEmpty(SPEDITORELOCALITA)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la città dello speditore. " + Environment.NewLine;
                    ritorno = false;
                    }
                else SpeditoreCitta = SPEDITORELOCALITA.Trim();

                if ((string.IsNullOrEmpty(LUOGOSPEDACCISA)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il codice accisa del luogo spedizione. " + Environment.NewLine;
                    ritorno = false;
                    }
                else LuogoSpedizioneCodiceIdentificativo = LUOGOSPEDACCISA.Trim();

                if ((string.IsNullOrEmpty(LUOGOSPEDDENOMINAZIONE)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la denominazione del luogo spedizione. " + Environment.NewLine;
                    ritorno = false;
                    }
                else LuogoSpedizioneDenominazione = LUOGOSPEDDENOMINAZIONE.Trim();

                if ((string.IsNullOrEmpty(LUOGOSPEDINDIRIZZO)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca l'indirizzo del luogo spedizione. " + Environment.NewLine;
                    ritorno = false;
                    }
                else LuogoSpedizioneIndirizzo = LUOGOSPEDINDIRIZZO.Trim();

                if ((string.IsNullOrEmpty(LUOGOSPEDNUMEROCIVICO)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il numero civico del luogo spedizione. " + Environment.NewLine;
                    ritorno = false;
                    }
                else LuogoSpedizioneNumeroCivico = LUOGOSPEDNUMEROCIVICO.Trim();

                if ((string.IsNullOrEmpty(LUOGOSPEDCAP)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il CAP del luogo spedizione. " + Environment.NewLine;
                    ritorno = false;
                    }
                else LuogoSpedizioneCAP = LUOGOSPEDCAP.Trim();

                if ((string.IsNullOrEmpty(LUOGOSPEDLOCALITA)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la città del luogo spedizione. " + Environment.NewLine;
                    ritorno = false;
                    }
                else LuogoSpedizioneCitta = LUOGOSPEDLOCALITA.Trim();

                // Zero counts as missing. It is also the value the field holds when neither source
                // supplied one.
                if ((TIPOLOGIAGARANTI == 0))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la tipologia dei garanti. " + Environment.NewLine;
                    ritorno = false;
                    }
                else TipologiaGaranti = TIPOLOGIAGARANTI;

                // These two values are copied without any check, so they may be null or empty.
                ContoGaranziaSpeditore = SPEDITORECONTOGARANZIA;
                TipologiaGaranziaSpeditore = SPEDITORETIPOLOGIAGARANZIA;

                if ((string.IsNullOrEmpty(TIPOIMBALLAGGIO)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il tipo imballaggio per gli articoli. " + Environment.NewLine;
                    ritorno = false;
                    }
                else TipoImballaggio = TIPOIMBALLAGGIO.Trim();

                if ((string.IsNullOrEmpty(UTENTETELEMATICO)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il nome utente per l'accesso al sistema telematico dell'Agenzia. " + Environment.NewLine;
                    ritorno = false;
                    }
                else UtenteTelematico = UTENTETELEMATICO.Trim();

                if ((string.IsNullOrEmpty(PASSWORDTELEMATICO)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la password per l'accesso al sistema telematico dell'Agenzia. " + Environment.NewLine;
                    ritorno = false;
                    }
                else PasswordTelematico = PASSWORDTELEMATICO.Trim();

                // The certificate file must exist. The existence check runs on the untrimmed path,
                // while the trimmed path is the one stored.
                if ((string.IsNullOrEmpty(FILECERTIFICATO) || (File.Exists(FILECERTIFICATO) == false)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il file certificato (P12) per la firma dei file. " + Environment.NewLine;
                    ritorno = false;
                    }
                else FileCertificato = FILECERTIFICATO.Trim();

                if ((string.IsNullOrEmpty(PASSWORDKEYSTORE)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca la password per la firma dei file. " + Environment.NewLine;
                    ritorno = false;
                    }
                else PasswordKeystore = PASSWORDKEYSTORE.Trim();

                // Only emptiness is checked here. Whether the type is one that ScriviFlusso fully
                // handles is left to that step.
                if ((string.IsNullOrEmpty(TIPOFILE)))
                    {
                    MessaggioRitorno = MessaggioRitorno + "Manca il tipo deposito nella tabella dati generali. " + Environment.NewLine;
                    ritorno = false;
                    }
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore ControllaParametri: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }

            return ritorno;
            }

        /// <summary>
        /// Takes the first unused name of the form CodiceUA + MMdd + ".C" + two-digit progressive
        /// in the destination folder, then derives the names of the signed copy, response file and
        /// outcome file from the same progressive.
        /// </summary>
        private bool PreparaNomeFlusso()
            {
            bool ritorno = false;
            Int32 progressivo = 0;
            NomeCompletoFlusso = "";

            try
                {
                // Progressives run from 01 to 98. For example, with CodiceUA "AB12" and 5 March
                // the first candidate is "AB120305.C01", and "AB120305.C02" is tried only if that
                // one exists.
                for (int i = 1; i < 99; i++)
                    {
                    string sNome = CodiceUA + DataElaborazione.ToString("MMdd") + ESTENSIONE_INVIO + i.ToString("00");
                    // Only the plain file is tested. Signed, response and outcome files do not
                    // affect which progressive is chosen.
                    if ((File.Exists(Path.Combine(CartellaDestinazione, sNome)) == false))
                        {
                        NomeCompletoFlusso = Path.Combine(CartellaDestinazione, sNome);
                        progressivo = i;
                        break; 
                        }
                    }
                // Still empty here means all 98 names for that day were taken.
                if ((NomeCompletoFlusso != ""))
                    {
                    NomeFlusso = Path.GetFileName(NomeCompletoFlusso);
                    NomeFlussoP7M = NomeFlusso + ESTENSIONE_FIRMA;
                    NomeCompletoFlussoP7M = NomeCompletoFlusso + ESTENSIONE_FIRMA;
                    NomeFlussoSenzaEstensione = Path.GetFileNameWithoutExtension(NomeFlusso);
                    // For "AB120305.C01" this gives "AB120305.D01.p7m", and the outcome name below
                    // becomes "AB120305.J01.p7m". The progressive is the same as in the sent file.
                    NomeFlussoP7M_RISPOSTA = NomeFlussoSenzaEstensione + ESTENSIONE_RISPOSTA + progressivo.ToString("00") + ESTENSIONE_FIRMA;
                    NomeCompletoFlussoP7M_RISPOSTA = Path.Combine(CartellaDestinazione, NomeFlussoP7M_RISPOSTA);
                    NomeFlussoP7M_ESITO = NomeFlussoSenzaEstensione + ESTENSIONE_ESITO + progressivo.ToString("00") + ESTENSIONE_FIRMA;
                    NomeCompletoFlussoP7M_ESITO = Path.Combine(CartellaDestinazione, NomeFlussoP7M_ESITO);
                    // Full local path of the outcome file, lower-cased and with every ".p7m"
                    // occurrence removed. This is the target ElaboraFileEsito receives.
                    NomeCompletoFlusso_ESITO = NomeCompletoFlussoP7M_ESITO.ToLower().Replace(ESTENSIONE_FIRMA, "");

                    ritorno = true;
                    }
                else
                    {
                    ritorno = false;
                    MessaggioRitorno = MessaggioRitorno + "Errore PreparaNomeFlusso: troppi file nello stesso giorno." + Environment.NewLine;
                    }
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore PreparaNomeFlusso: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }

            return ritorno;
            }

        private bool ScriviFlusso()
            {
            bool ritorno = false;

            try
                {
                // FileMode.Create truncates any file already at this path. The name comes from
                // PreparaNomeFlusso, which picked one that did not exist.
                FileStream fs = new FileStream(NomeCompletoFlusso, FileMode.Create);

                // Writes in ASCII, so any character outside ASCII in names, addresses or notes is
                // replaced on output.
                using (TextWriter tr = new StreamWriter(fs, System.Text.Encoding.ASCII))
                    {
                    // The header must be built first. RecordTesta sets NumeroRecord from the list
                    // counts and writes it into the header.
                    string sRiga = RecordTesta();
                    tr.WriteLine(sRiga);

                    sRiga = RecordDatiControllo();
                    tr.WriteLine(sRiga);

                    // For any other type only the header and control record are written and the
                    // method returns false, which stops PreparaInviaFile before signing.
                    if (TIPOFILE == "ALCOAV")
                        {
                        foreach (MOVHHDAA item in MOVIMENTI)
                            {
                            sRiga = RecordMovimenti(item);
                            tr.WriteLine(sRiga);
                            }
                        foreach (MOVHHACC item in GARANZIE)
                            {
                            sRiga = RecordGaranzie(item);
                            tr.WriteLine(sRiga);
                            }

                        tr.Flush();
                        tr.Close();
                        // Movements are all written before guarantees, each in the order
                        // CaricaDocumento loaded them, one line per row.
                        ritorno = true;
                        }
                    }
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore PreparaFlusso: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }
            return ritorno;
            }

        private string RecordTesta()
            {
            StringBuilder s = new StringBuilder(500);

            s.Append(CodiceUA);
            // PadRight on a single space gives a block of 12 spaces. The same pattern below gives
            // 4 spaces.
            s.Append(" ".PadRight(12));
            s.Append(Path.GetFileName(NomeFlusso));
            s.Append(" ".PadRight(12));
            s.Append(SezioneDoganale);
            s.Append(" ".PadRight(4));
            // PadRight only extends a string and never cuts it, so a value longer than 16
            // characters widens the line and shifts every later column.
            s.Append(CodiceFiscalePartitaIva.PadRight(16, ' '));
            s.Append(ProgressivoSede.ToString().PadLeft(3, '0'));
            s.Append(" ");

            // The 2 counts the header and the control record. For example, 3 movements and 2
            // guarantees give 2 + 3 + 2 = 7, written as "00007".
            if (TIPOFILE == "ALCOAV")
                {
                NumeroRecord = 2;
                NumeroRecord = NumeroRecord + MOVIMENTI.Count;
                NumeroRecord = NumeroRecord + GARANZIE.Count;
                }

            // For types other than ALCOAV this stays at the constructor's 0 and is written as
            // "00000".
            s.Append(NumeroRecord.ToString().PadLeft(5, '0'));

            return s.ToString();
            }

        /// <summary>
        /// Builds the control record. It begins like the detail records, with a zero date block and
        /// the letter "A" in place of a movement date and record type. For ALCOAV it then lists
        /// seven tab-separated counts.
        /// </summary>
        private string RecordDatiControllo()
            {
            StringBuilder s = new StringBuilder(500);

            s.Append(TIPOFILE);
            s.Append(CodiceAccisa.PadRight(12, ' '));
            // Eight zeros, in the place where detail records carry the yyyyMMdd date.
            s.Append("0".PadRight(8, '0'));
            s.Append("A");
            s.Append(CodiceFiscalePartitaIva.PadRight(16, ' '));
            s.Append('\u0009');

            // The counts are movements, 0, 0, guarantees, 0, 0 and the total. For example, 3
            // movements and 2 guarantees give "3\t0\t0\t2\t0\t0\t6\t".
            if (TIPOFILE == "ALCOAV")
                {
                s.Append(ContaRecord("C").ToString());
                s.Append('\u0009');
                s.Append("0");
                s.Append('\u0009');
                s.Append("0");
                s.Append('\u0009');
                s.Append(ContaRecord("F").ToString());
                s.Append('\u0009');
                s.Append("0");
                s.Append('\u0009');
                s.Append("0");
                s.Append('\u0009');
                s.Append(ContaRecord("A").ToString());
                s.Append('\u0009');
                }

            return s.ToString();
            }

        /// <summary>
        /// Returns 0 for any code other than "C", "F" or "A". It reads the lists filled by
        /// CaricaDocumento, so it must run after that step.
        /// </summary>
        private int ContaRecord(string Tipo)
            {
            int conta = 0;
            switch (Tipo)
                {
                case "C":
                    conta = MOVIMENTI.Count;
                    break;
                case "F":
                    conta = GARANZIE.Count;
                    break;
                case "A":
                    // The total adds one line on top of both lists, so 3 movements and 2
                    // guarantees give 6. This differs from the header count, which adds 2.
                    if (TIPOFILE == "ALCOAV") conta = MOVIMENTI.Count + GARANZIE.Count + 1;  
                    break;
                }
            return conta;
            }

        /// <summary>
        /// Formats one movement as a fixed prefix followed by tab-separated columns. A column that
        /// does not apply still gets its tab, so every later column stays in place. Movements of
        /// type "G" leave most columns empty.
        /// </summary>
        private string RecordMovimenti(MOVHHDAA ele)
            {
            StringBuilder s = new StringBuilder(500);

            s.Append(TIPOFILE);
            s.Append(CodiceAccisa.PadRight(12, ' '));
            // The prefix is type code, excise code padded to 12, shipping date as yyyyMMdd, then
            // record type and request type with no separator between them.
            s.Append(ele.mm_dataspedizione.ToString("yyyyMMdd"));
            s.Append(ele.mm_tiporecord);
            s.Append(ele.mm_tiporichiesta);
            s.Append('\u0009');
            s.Append(ele.mm_tiporegistro);
            s.Append('\u0009');
            s.Append(ele.mm_codiceufficio);
            s.Append('\u0009');
            s.Append(ele.mm_annoprotocollo.ToString());
            s.Append('\u0009');
            s.Append(ele.mm_numeroprotocollo);
            s.Append('\u0009');

            // For type "G" the progressive and product columns stay empty, but their tabs are
            // still written.
            if ((ele.mm_tipomovimentazione != "G"))
                {
                s.Append(ele.mm_progressivorecord);
                }

            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                // The product code is the four parts joined together and then trimmed as a whole,
                // so only spaces at the two ends are removed.
                s.Append((ele.mm_prodotto_cpa + ele.mm_prodotto_nc + ele.mm_prodotto_taric + ele.mm_prodotto_cadd).Trim());
                }

            s.Append('\u0009');
            // Fixed value written in every movement record.
            s.Append("0.00000");
            s.Append('\u0009');

            // Anhydrous litres are filled only for these three types. For ALCOAV the column is
            // empty.
            if (TIPOFILE == "ALCODA")
                {
                // The format follows the current culture, and replacing the comma with a dot gives
                // a dot separator. For example, 12.5 under a comma culture becomes "12,50000" and
                // then "12.50000".
                s.Append((ele.mm_qta_lt_anidri).ToString("0.00000").Replace(",", "."));
                }
            if (TIPOFILE == "ALCODC")
                {
                s.Append((ele.mm_qta_lt_anidri).ToString("0.00000").Replace(",", "."));
                }
            if (TIPOFILE == "ALCOPP")
                {
                s.Append((ele.mm_qta_lt_anidri).ToString("0.00000").Replace(",", "."));
                }

            s.Append('\u0009');
            s.Append((ele.mm_qta_lt_idrati).ToString("0.00000").Replace(",", "."));
            s.Append('\u0009');
            s.Append('\u0009');
            s.Append('\u0009');

            // Hectolitre degrees and alcohol grade are filled only for product code "B000".
            if (ele.mm_prodotto_cpa == "B000")
                {
                s.Append((ele.mm_ettogrado).ToString("0.00000").Replace(",", "."));
                }
            s.Append('\u0009');

            if (ele.mm_prodotto_cpa == "B000")
                {
                s.Append((ele.mm_gradoalcolico).ToString("0.00000").Replace(",", "."));
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                s.Append(ele.mm_tipostoccaggio.Trim());
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                // Storage type "S" leaves the package volume and package count empty.
                if ((ele.mm_tipostoccaggio != "S"))
                    {
                    s.Append((ele.mm_volumeconfezioni).ToString("0.00000").Replace(",", "."));
                    }
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                if ((ele.mm_tipostoccaggio != "S"))
                    {
                    s.Append(ele.mm_numeroconfezioni.ToString());
                    }
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                s.Append(ele.mm_tipodocumento);
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                s.Append(ele.mm_hhnumdaa);
                }
            s.Append('\u0009');
            // Reading Value throws if the issue date is null. The exception leaves ScriviFlusso
            // with a partly written file, and it returns false.
            s.Append((ele.mm_dataemissione.Value).ToString("yyyyMMdd"));
            s.Append('\u0009');

            if (TIPOFILE == "ALCODA")
                {
                s.Append(ele.mm_numerodas);
                }
            if (TIPOFILE == "ALCOPP")
                {
                s.Append(ele.mm_numerodas);
                }

            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                s.Append(ele.mm_siglacee);
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                s.Append(ele.mm_accisaintestatario);
                }
            s.Append('\u0009');

            // Document types ROR and COD leave the movement type empty. Every other type writes
            // it, "G" rows included.
            if (((ele.mm_tipodocumento != "ROR") && (ele.mm_tipodocumento != "COD")))
                {
                s.Append(ele.mm_tipomovimentazione.Trim());
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                if (((ele.mm_tipodocumento != "ROR") && (ele.mm_tipodocumento != "COD")))
                    {
                    // The reason code is zero-padded to three digits, so 5 becomes "005".
                    s.Append(ele.mm_causalemovimentazione.ToString().PadLeft(3, '0'));
                    }
                }
            s.Append('\u0009');

            if ((ele.mm_tipomovimentazione != "G"))
                {
                if (TIPOFILE == "ALCODA") s.Append(ele.mm_posizionefiscale);
                else if (TIPOFILE == "ALCODC") s.Append(ele.mm_posizionefiscale);
                else if (TIPOFILE == "ALCOPP") s.Append(ele.mm_posizionefiscale);
                else if (TIPOFILE == "ALCOAV")
                    {
                    // For ALCOAV the fiscal position is the fixed "002", except on ROR and COD
                    // documents.
                    if (((ele.mm_tipodocumento != "ROR") && (ele.mm_tipodocumento != "COD"))) s.Append("002");
                    }
                }
            s.Append('\u0009');

            if ((TIPOFILE == "ALCODA"))
                {
                s.Append((ele.mm_accisaerariale).ToString("0.00").Replace(",", "."));
                }
            if ((TIPOFILE == "ALCOPP"))
                {
                s.Append((ele.mm_accisaerariale).ToString("0.00").Replace(",", "."));
                }
            s.Append('\u0009');

            if ((TIPOFILE == "ALCODA"))
                {
                // Empty notes become "." so the column is never empty, and ALCOPP always writes
                // ".". Calling Trim on a null note throws.
                if ((ele.mm_note.Trim() == ""))
                    { s.Append("."); }
                else
                    { s.Append(ele.mm_note.Trim()); }
                }
            else
                {
                if ((TIPOFILE == "ALCOPP"))
                    {
                    s.Append(".");
                    }
                else
                    {
                    if ((ele.mm_note.Trim() == ""))
                        { s.Append("."); }
                    else
                        { s.Append(ele.mm_note.Trim()); }
                    }
                }
            s.Append('\u0009');

            if (((ele.mm_tipodocumento == "EAD") || (ele.mm_tipodocumento == "FBE") || (ele.mm_tipodocumento == "COD") || (ele.mm_tipodocumento == "FBC") ||
                (ele.mm_tipodocumento == "ROR") || (ele.mm_tipodocumento == "FBR") || (ele.mm_tipodocumento == "NUL")))
                {
                // Applies only to the listed document types, where a progressive of 0 is written
                // as "1".
                if (ele.mm_numprogressivodaa == 0) s.Append("1"); else s.Append(ele.mm_numprogressivodaa.ToString());
                }
            s.Append('\u0009');

            if (((ele.mm_tipodocumento == "EAD") || (ele.mm_tipodocumento == "FBE") || (ele.mm_tipodocumento == "COD") || (ele.mm_tipodocumento == "FBC") ||
                (ele.mm_tipodocumento == "ROR") || (ele.mm_tipodocumento == "FBR") || (ele.mm_tipodocumento == "NUL")))
                {
                s.Append(ele.mm_numlocaledaa.Trim());
                }
            s.Append('\u0009');

            if (((ele.mm_tipodocumento == "EAD") || (ele.mm_tipodocumento == "FBE") || (ele.mm_tipodocumento == "COD") || (ele.mm_tipodocumento == "FBC") ||
                (ele.mm_tipodocumento == "ROR") || (ele.mm_tipodocumento == "FBR") || (ele.mm_tipodocumento == "NUL")))
                {
                if (ele.mm_progressivodettaglidaa == 0) s.Append("1"); else s.Append(ele.mm_progressivodettaglidaa.ToString());
                }
            s.Append('\u0009');

            return s.ToString();
            }

        private string RecordGaranzie(MOVHHACC ele)
            {
            StringBuilder s = new StringBuilder(500);

            s.Append(TIPOFILE);
            s.Append(CodiceAccisa.PadRight(12, ' '));
            s.Append(ele.ma_datagaranzia.ToString("yyyyMMdd"));
            s.Append(ele.ma_tiporecord);
            s.Append(ele.ma_tiporichiesta);
            s.Append('\u0009');
            // Fixed value in the second column of every guarantee record.
            s.Append("C");
            s.Append('\u0009');
            // Amounts use two decimals and a dot separator, whatever the current culture, as in
            // the movement records.
            s.Append((ele.ma_impegnato).ToString("0.00").Replace(",", "."));
            s.Append('\u0009');
            s.Append((ele.ma_svincolato).ToString("0.00").Replace(",", "."));
            s.Append('\u0009');
            s.Append((ele.ma_accettato).ToString("0.00").Replace(",", "."));
            s.Append('\u0009');
            s.Append((ele.ma_scaduto).ToString("0.00").Replace(",", "."));
            s.Append('\u0009');
            s.Append((ele.ma_disponibile).ToString("0.00").Replace(",", "."));
            s.Append('\u0009');
            // Back-to-back tabs leave one empty column before the notes. Calling Trim on null
            // notes throws.
            s.Append('\u0009');
            s.Append(ele.ma_note.Trim());
            s.Append('\u0009');
            return s.ToString();
            }

        private bool FirmaFlusso()
            {
            bool ritorno = false;
            try
                {
                cFirmaDigitale f = new cFirmaDigitale();
                string m = "";
                // Signs the plain file with the certificate and keystore password and writes the
                // result to the .p7m path. The signer's message replaces everything
                // MessaggioRitorno held before.
                ritorno = f.ApplicaFirmaDigitale(FileCertificato, PasswordKeystore, NomeCompletoFlusso, NomeCompletoFlussoP7M, ref m);
                MessaggioRitorno = m;
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore FirmaFlusso: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }

            return ritorno;
            }

        /// <summary>
        /// The parameter hides the field of the same name, and PreparaInviaFile passes that field
        /// in. The service object is disposed when the method ends.
        /// </summary>
        private bool InviaFlusso(bool AmbienteReale)
            {
            bool ritorno = false;
            try
                {
                using cServiziDogane s = new cServiziDogane(UtenteTelematico, PasswordTelematico, AmbienteReale);

                // When the signed file is missing, the method returns false without adding any
                // message.
                if (System.IO.File.Exists(NomeCompletoFlussoP7M))
                    {
                    string sRit = s.InviaFile(NomeFlussoP7M, NomeCompletoFlussoP7M);

                    // The upload counts as successful only when the reply matches this exact text,
                    // ignoring case.
                    if ((sRit.ToLower() == "caricato con successo."))
                        {
                        string sRitLog = s.getlog();
                        // An empty log, or one saying the file name does not exist, counts as no
                        // error. Any other log text is reported as a failure.
                        if ((sRitLog == "" || sRitLog.ToLower().Contains("nome file inesistente")))
                            {
                            bool letto = false;
                            //elaborazione esito
                            for (int cont = 0; cont < 10; cont++)
                                {
                                // Lists remote files that start with the base name and waits for
                                // the outcome file. The loop makes up to 10 attempts 2 seconds
                                // apart, about 20 seconds in all, and also sleeps after the last
                                // attempt.
                                string sRitLs = s.ls(NomeFlussoSenzaEstensione + ".*");
                                if (sRitLs.Contains(NomeFlussoP7M_ESITO) == true)
                                    {
                                    string mess = "";
                                    // The method's result is whatever outcome processing returns,
                                    // and its message replaces MessaggioRitorno. The type code
                                    // passed is the fixed "ALCOAV", whatever TIPOFILE holds.
                                    ritorno = s.ElaboraFileEsito(NomeFlussoP7M_ESITO, NomeCompletoFlusso_ESITO, "ALCOAV", ref mess);
                                    MessaggioRitorno = mess;
                                    letto = true;
                                    break;
                                    }
                                System.Threading.Thread.Sleep(2000);
                                }
                            if (!letto)
                                {
                                ritorno = false;
                                // When no outcome file appears in time, the run fails and the
                                // processed response file is added to the message.
                                MessaggioRitorno = "Errore trasmissione: Controllare esito sul sito. " + s.ElaboraFileRisposta(NomeFlussoP7M_RISPOSTA, NomeCompletoFlussoP7M_RISPOSTA, "ALCOAV") + Environment.NewLine;
                                }
                            }
                        else
                            {
                            ritorno = false;
                            MessaggioRitorno = MessaggioRitorno + "Errore InviaFlusso: " + sRitLog;
                            }
                        }
                    else
                        {
                        ritorno = false;
                        MessaggioRitorno = MessaggioRitorno + "Errore InviaFlusso: " + sRit;
                        }
                    }
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore InviaFlusso: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }
            return ritorno;
            }

        /// <summary>
        /// Writes the sent file name into every row that was loaded and written. Those rows then no
        /// longer match the filter in CaricaDocumento, so a later run does not send them again.
        /// </summary>
        private bool InserisceNomeFile()
            {
            bool ritorno = false;
            try
                {
                using (AZIENDADB ctx = new AZIENDADB(ConnessioneAzienda))
                    {

                    // Stamps only the rows loaded by CaricaDocumento, and so written to the file,
                    // with the sent file name. Movements and guarantees are saved in separate contexts, so
                    // a failure on the second save leaves the movements already stamped.
                    foreach (MOVHHDAA item in MOVIMENTI)
                        {
                        // The rows were loaded by a context that has since been disposed, so they
                        // are reattached here. The name is assigned after attaching so this
                        // context records it as a change to save.
                        ctx.dsMOVHHDAA.Attach(item);
                        item.mm_nomefile = NomeFlusso;
                        }
                    // Fails if no file name was set, since NomeFlusso is set only by
                    // PreparaNomeFlusso.
                    ctx.SaveChanges();
                    }
                using (AZIENDADB ctx = new AZIENDADB(ConnessioneAzienda))
                    {
                    foreach (MOVHHACC item in GARANZIE)
                        {
                        ctx.dsMOVHHACC.Attach(item);
                        item.ma_nomefile = NomeFlusso;
                        }
                    ctx.SaveChanges();
                    }

                ritorno = true;
                }
            catch (Exception ex)
                {
                ritorno = false;
                MessaggioRitorno = MessaggioRitorno + "Errore InserisceNomeFile: " + ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine;
                }

            return ritorno;
            }

        public void PreparaInviaFile()
            {
            try
                {
                bool ritorno = false;
                // Each step runs only if the previous one returned true, so the first failure
                // skips all later steps. Its message stays in MessaggioRitorno.
                ritorno = this.LeggiImpostazioni();
                if ((ritorno))
                    {
                    ritorno = CaricaDocumento(); 
                    }

                if ((ritorno))
                    {
                    ritorno = ControllaParametri(); 
                    }

                if ((ritorno))
                    {
                    ritorno = PreparaNomeFlusso(); 
                    }

                if ((ritorno))
                    {
                    ritorno = ScriviFlusso(); 
                    }

                if ((ritorno))
                    {
                    ritorno = FirmaFlusso(); 
                    }

                if ((ritorno))
                    {
                    ritorno = InviaFlusso(AmbienteReale); 
                    }

                // The result file is created or overwritten in the current working directory on
                // every run, whether the run succeeded or failed. It is written before stamping,
                // so messages from InserisceNomeFile do not appear in it.
                using (TextWriter fs = File.CreateText("RisultatoAccise.txt"))
                    {
                    fs.WriteLine(MessaggioRitorno);
                    fs.Flush();
                    fs.Close();
                    }

                // Rows are stamped only after a successful send in the real environment. After a
                // test run they keep their filter value and are picked up again next time.
                if ((ritorno == true && AmbienteReale == true))
                    {
                    ritorno = InserisceNomeFile();
                    }
                // Skipped when an exception escapes, in which case Esito keeps its earlier value.
                Esito = ritorno;
                }
            catch (Exception ex)
                {
                // Exceptions from the steps are caught inside them, so what reaches here comes
                // mainly from writing the result file. Rethrowing it passes it on to the caller.
                throw ex;
                }
            }
        }
    }

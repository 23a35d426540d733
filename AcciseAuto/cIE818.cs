/*
 * Builds the body of an IE818 file from one cRicevimento. The base class cMessaggioAccise runs the
 * whole sequence of settings, file name, writing, signing and sending. It calls back into
 * TipoMessaggio, DataFlusso and Record as it goes. The written file is the header record followed
 * by the single "M" record built here.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace AcciseAuto
{
    /// <summary>
    /// e-AD report of receipt (IE818): one record with the ARC, the arrival, the consignee, the
    /// place of delivery and the outcome.
    /// </summary>
    public class cIE818 : cMessaggioAccise
    {
        public cRicevimento Ricevimento { get; set; }

        public cIE818(string pAmbienteReale, string pConnessioneArcproc, string pConnessioneAzienda)
            : base(pAmbienteReale, pConnessioneArcproc, pConnessioneAzienda)
        {
            // Created in the constructor so Record and DataFlusso never meet a null Ricevimento;
            // the caller fills its properties before calling PreparaInviaFile.
            Ricevimento = new cRicevimento();
        }

        protected override string TipoMessaggio { get { return "IE818"; } }

        /// <summary>
        /// The transmission date names the file (MMdd) and dates every record; left unset it is
        /// DateTime.MinValue, which gives "0101" in the name.
        /// </summary>
        protected override DateTime DataFlusso { get { return Ricevimento.DataTrasmissione; } }

        protected override List<string> Record()
        {
            cRicevimento r = Ricevimento;
            // The order of the Campo calls below is the column layout of the record; moving or
            // adding one shifts every later field.
            StringBuilder s = InizioRecord("M");
            Campo(s, r.ARCRiferimento);
            // Short values go through Campo's ToString branch, so 3 is written as "3".
            Campo(s, r.NumeroProgressivoDAA);
            Campo(s, r.DataArrivoProdotti);
            Campo(s, r.EsitoGlobaleRicezione);
            Campo(s, r.TipoDestinazione);
            Campo(s, r.DestinatarioCodiceIdentificativo);
            Campo(s, r.DestinatarioDenominazione);
            Campo(s, r.DestinatarioIndirizzo);
            Campo(s, r.DestinatarioNumeroCivico);
            Campo(s, r.DestinatarioCAP);
            Campo(s, r.DestinatarioCitta);
            Campo(s, r.DestinatarioLinguaDescrizioni);
            Campo(s, r.LuogoDestinazioneCodiceIdentificativo);
            Campo(s, r.LuogoDestinazioneDenominazione);
            Campo(s, r.LuogoDestinazioneIndirizzo);
            Campo(s, r.LuogoDestinazioneNumeroCivico);
            Campo(s, r.LuogoDestinazioneCAP);
            Campo(s, r.LuogoDestinazioneCitta);
            Campo(s, r.LuogoDestinazioneLinguaDescrizioni);
            Campo(s, r.RicevimentoInformazioni);
            Campo(s, r.LinguaRicevimentoInformazioni);
            // Only one body record, so the header record counts 2 records in all.
            return new List<string> { s.ToString() };
        }
    }
}

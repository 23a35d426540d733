/*
 * Turns a cCambioDestinazione into the text lines of an IE813 flow. Record returns the lines in
 * file order, with the M line first. Each line is built in a StringBuilder that InizioRecord
 * starts and Campo extends with one value per call. Campo is called with the overload for the
 * value's type: string, short, DateTime or decimal?.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace AcciseAuto
{
    /// <summary>
    /// e-AD change of destination (IE813): one record "M" with the fields in the order the e-AD form sets
    /// them (the transmission date is in the record's start), then one record "T" for each
    /// transport unit.
    /// </summary>
    public class cIE813 : cMessaggioAccise
    {
        public cCambioDestinazione CambioDestinazione { get; set; }

        public cIE813(string pAmbienteReale, string pConnessioneArcproc, string pConnessioneAzienda)
            : base(pAmbienteReale, pConnessioneArcproc, pConnessioneAzienda)
        {
            // Created in the constructor, so Record and DataFlusso find an object even when the
            // caller never assigns one; a caller that sets it to null makes both throw.
            CambioDestinazione = new cCambioDestinazione();
        }

        protected override string TipoMessaggio { get { return "IE813"; } }

        /// <summary>
        /// The flow date is the transmission date, not today; a caller that leaves it unset gets
        /// DateTime.MinValue.
        /// </summary>
        protected override DateTime DataFlusso { get { return CambioDestinazione.DataTrasmissione; } }

        protected override List<string> Record()
        {
            // The short alias only shortens the 53 Campo calls of the M line; it reads the same
            // object the property points to.
            cCambioDestinazione c = CambioDestinazione;
            List<string> righe = new List<string>();
            StringBuilder s = InizioRecord("M");
            // The sequence follows the cCambioDestinazione declarations and skips
            // DataTrasmissione. Inserting, dropping or swapping a call shifts every later field of
            // the M line.
            Campo(s, c.ARCRiferimento);
            Campo(s, c.UmDurataTrasporto);
            Campo(s, c.DurataTrasporto);
            Campo(s, c.ResponsabileTrasporto);
            Campo(s, c.DAANumeroFattura);
            Campo(s, c.DAADataFattura);
            Campo(s, c.TrasportoCodiceModalita);
            Campo(s, c.TrasportoInformazioniAggiuntive);
            Campo(s, c.LinguaTrasportoInformazioniAggiuntive);
            Campo(s, c.TipoDestinazione);
            Campo(s, c.DestinatarioCAP);
            Campo(s, c.DestinatarioCitta);
            Campo(s, c.DestinatarioCodiceIdentificativo);
            Campo(s, c.DestinatarioDenominazione);
            Campo(s, c.DestinatarioIndirizzo);
            Campo(s, c.DestinatarioLinguaDescrizioni);
            Campo(s, c.DestinatarioNumeroCivico);
            Campo(s, c.LuogoDestinazioneCAP);
            Campo(s, c.LuogoDestinazioneCitta);
            Campo(s, c.LuogoDestinazioneCodiceIdentificativo);
            Campo(s, c.LuogoDestinazioneDenominazione);
            Campo(s, c.LuogoDestinazioneIndirizzo);
            Campo(s, c.LuogoDestinazioneLinguaDescrizioni);
            Campo(s, c.LuogoDestinazioneNumeroCivico);
            Campo(s, c.DestinazioneCodiceUfficio);
            Campo(s, c.NumeroProgressivoDAA);
            Campo(s, c.AziendaTrasportoPartitaIVA);
            Campo(s, c.AziendaTrasportoDenominazione);
            Campo(s, c.AziendaTrasportoIndirizzo);
            Campo(s, c.AziendaTrasportoNumeroCivico);
            Campo(s, c.AziendaTrasportoCAP);
            Campo(s, c.AziendaTrasportoCitta);
            Campo(s, c.AziendaTrasportoLinguaDescrizioni);
            Campo(s, c.TrasportatorePartitaIVA);
            Campo(s, c.TrasportatoreDenominazione);
            Campo(s, c.TrasportatoreIndirizzo);
            Campo(s, c.TrasportatoreNumeroCivico);
            Campo(s, c.TrasportatoreCAP);
            Campo(s, c.TrasportatoreCitta);
            Campo(s, c.TrasportatoreLinguaDescrizioni);
            // The five guarantee types come first, then a code and amount pair for each party:
            // destinatario, proprietario, speditore and trasportatore.
            Campo(s, c.GaranziaCodiceTipologia);
            Campo(s, c.GaranziaDestinatarioTipologia);
            Campo(s, c.GaranziaProprietarioTipologia);
            Campo(s, c.GaranziaSpeditoreTipologia);
            Campo(s, c.GaranziaTrasportatoreTipologia);
            Campo(s, c.GaranziaDestinatarioCodiceConto);
            Campo(s, c.GaranziaDestinatarioImportoCauzione);
            Campo(s, c.GaranziaProprietarioCodiceConto);
            Campo(s, c.GaranziaProprietarioImportoCauzione);
            Campo(s, c.GaranziaSpeditoreCodiceConto);
            Campo(s, c.GaranziaSpeditoreImportoCauzione);
            Campo(s, c.GaranziaTrasportatoreCodiceConto);
            Campo(s, c.GaranziaTrasportatoreImportoCauzione);
            // The M line is added before any T line, so it is always the first element of the
            // result.
            righe.Add(s.ToString());

            // One T line per transport unit, in list order. With two units the result holds three
            // lines (M, T, T); with none, just the M line.
            foreach (cDettagliTrasporto d in c.DettagliTrasporto)
            {
                // A new StringBuilder for each unit, so no text from the previous line carries
                // over.
                s = InizioRecord("T");
                Campo(s, d.UnitaTrasporto);
                Campo(s, d.IdentificativoUnitaTrasporto);
                Campo(s, d.IdentificazioneCommercialeSigilli);
                Campo(s, d.LinguaInformazioniSigilli);
                Campo(s, d.InformazioniAggiuntive);
                Campo(s, d.LinguaInformazioniAggiuntive);
                righe.Add(s.ToString());
            }
            return righe;
        }
    }
}

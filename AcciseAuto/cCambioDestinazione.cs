/*
 * A plain data holder that cIE813 reads. It declares the record fields in the same order as cIE813
 * writes them, with two exceptions: DataTrasmissione gives the flow date, and DettagliTrasporto
 * gives one extra record for each unit. Adding or moving a property therefore needs the matching
 * Campo call in cIE813.
 */
using System;
using System.Collections.Generic;

namespace AcciseAuto
{
    /// <summary>Data of an e-AD change of destination (cIE813), with its transport units.</summary>
    public class cCambioDestinazione
    {
        public string ARCRiferimento { get; set; }
        public string UmDurataTrasporto { get; set; }
        /// <summary>
        /// DurataTrasporto and the other short codes default to 0 when not set; these properties
        /// cannot hold an absent value.
        /// </summary>
        public short DurataTrasporto { get; set; }
        public short ResponsabileTrasporto { get; set; }
        public string DAANumeroFattura { get; set; }
        /// <summary>
        /// A non-nullable DateTime: left unset, it stays DateTime.MinValue and is passed to Campo
        /// as that value.
        /// </summary>
        public DateTime DAADataFattura { get; set; }
        public short TrasportoCodiceModalita { get; set; }
        public string TrasportoInformazioniAggiuntive { get; set; }
        public string LinguaTrasportoInformazioniAggiuntive { get; set; }
        public short TipoDestinazione { get; set; }
        /// <summary>
        /// Used only as the flow date, through cIE813.DataFlusso; Record does not write it among
        /// the fields.
        /// </summary>
        public DateTime DataTrasmissione { get; set; }
        public string DestinatarioCAP { get; set; }
        public string DestinatarioCitta { get; set; }
        public string DestinatarioCodiceIdentificativo { get; set; }
        public string DestinatarioDenominazione { get; set; }
        public string DestinatarioIndirizzo { get; set; }
        public string DestinatarioLinguaDescrizioni { get; set; }
        public string DestinatarioNumeroCivico { get; set; }
        public string LuogoDestinazioneCAP { get; set; }
        public string LuogoDestinazioneCitta { get; set; }
        public string LuogoDestinazioneCodiceIdentificativo { get; set; }
        public string LuogoDestinazioneDenominazione { get; set; }
        public string LuogoDestinazioneIndirizzo { get; set; }
        public string LuogoDestinazioneLinguaDescrizioni { get; set; }
        public string LuogoDestinazioneNumeroCivico { get; set; }
        public string DestinazioneCodiceUfficio { get; set; }
        public short NumeroProgressivoDAA { get; set; }
        public string AziendaTrasportoPartitaIVA { get; set; }
        public string AziendaTrasportoDenominazione { get; set; }
        public string AziendaTrasportoIndirizzo { get; set; }
        public string AziendaTrasportoNumeroCivico { get; set; }
        public string AziendaTrasportoCAP { get; set; }
        public string AziendaTrasportoCitta { get; set; }
        public string AziendaTrasportoLinguaDescrizioni { get; set; }
        public string TrasportatorePartitaIVA { get; set; }
        public string TrasportatoreDenominazione { get; set; }
        public string TrasportatoreIndirizzo { get; set; }
        public string TrasportatoreNumeroCivico { get; set; }
        public string TrasportatoreCAP { get; set; }
        public string TrasportatoreCitta { get; set; }
        public string TrasportatoreLinguaDescrizioni { get; set; }
        public string GaranziaCodiceTipologia { get; set; }
        public string GaranziaDestinatarioTipologia { get; set; }
        public string GaranziaProprietarioTipologia { get; set; }
        public string GaranziaSpeditoreTipologia { get; set; }
        public string GaranziaTrasportatoreTipologia { get; set; }
        public string GaranziaDestinatarioCodiceConto { get; set; }
        /// <summary>
        /// The four ImportoCauzione amounts are the only nullable properties here besides the
        /// strings, so an amount can be left unset instead of being 0.
        /// </summary>
        public decimal? GaranziaDestinatarioImportoCauzione { get; set; }
        public string GaranziaProprietarioCodiceConto { get; set; }
        public decimal? GaranziaProprietarioImportoCauzione { get; set; }
        public string GaranziaSpeditoreCodiceConto { get; set; }
        public decimal? GaranziaSpeditoreImportoCauzione { get; set; }
        public string GaranziaTrasportatoreCodiceConto { get; set; }
        public decimal? GaranziaTrasportatoreImportoCauzione { get; set; }
        /// <summary>
        /// Starts as an empty list, so cIE813 can loop over it without a null check, and with no
        /// units only the M record is written. Assigning null would make that loop throw.
        /// </summary>
        public List<cDettagliTrasporto> DettagliTrasporto { get; set; } = new List<cDettagliTrasporto>();
    }
}

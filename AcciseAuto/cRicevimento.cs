/*
 * Plain data holder for one IE818 report of receipt. cIE818 creates it and writes its properties
 * in its own fixed order, so the order here has no effect on the file.
 */
using System;

namespace AcciseAuto
{
    /// <summary>Data of an e-AD report of receipt (cIE818).</summary>
    public class cRicevimento
    {
        /// <summary>
        /// A string left null is written as an empty field with its tab still in place.
        /// </summary>
        public string ARCRiferimento { get; set; }
        /// <summary>
        /// Written by Campo as yyyyMMdd; unset it is DateTime.MinValue, written "00010101".
        /// </summary>
        public DateTime DataArrivoProdotti { get; set; }
        /// <summary>
        /// Not written as a field: through DataFlusso it names the file and dates every record
        /// start.
        /// </summary>
        public DateTime DataTrasmissione { get; set; }
        public string DestinatarioCAP { get; set; }
        public string DestinatarioCitta { get; set; }
        public string DestinatarioCodiceIdentificativo { get; set; }
        public string DestinatarioDenominazione { get; set; }
        public string DestinatarioIndirizzo { get; set; }
        public string DestinatarioLinguaDescrizioni { get; set; }
        public string DestinatarioNumeroCivico { get; set; }
        /// <summary>
        /// Short values are written as plain numbers; unset ones write "0".
        /// </summary>
        public short EsitoGlobaleRicezione { get; set; }
        public string LinguaRicevimentoInformazioni { get; set; }
        public string LuogoDestinazioneCAP { get; set; }
        public string LuogoDestinazioneCitta { get; set; }
        public string LuogoDestinazioneCodiceIdentificativo { get; set; }
        public string LuogoDestinazioneDenominazione { get; set; }
        public string LuogoDestinazioneIndirizzo { get; set; }
        public string LuogoDestinazioneLinguaDescrizioni { get; set; }
        public string LuogoDestinazioneNumeroCivico { get; set; }
        /// <summary>
        /// Written without padding, so 7 is "7" and not "007".
        /// </summary>
        public short NumeroProgressivoDAA { get; set; }
        public string RicevimentoInformazioni { get; set; }
        public short TipoDestinazione { get; set; }
    }
}

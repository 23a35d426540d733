/*
 * Builds the IE810 flow from the Annullamento data. TipoMessaggio names the message, DataFlusso
 * takes the transmission date, and Record returns a single line.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace AcciseAuto
{
    /// <summary>
    /// e-AD cancellation (IE810): one record with the ARC and the reason, in the order the e-AD form sets
    /// them.
    /// </summary>
    public class cIE810 : cMessaggioAccise
    {
        public cAnnullamento Annullamento { get; set; }

        public cIE810(string pAmbienteReale, string pConnessioneArcproc, string pConnessioneAzienda)
            : base(pAmbienteReale, pConnessioneArcproc, pConnessioneAzienda)
        {
            // Created here so callers can fill its properties without assigning it first.
            Annullamento = new cAnnullamento();
        }

        protected override string TipoMessaggio { get { return "IE810"; } }

        protected override DateTime DataFlusso { get { return Annullamento.DataTrasmissione; } }

        protected override List<string> Record()
        {
            // DataTrasmissione is not appended; the four Campo calls set the field order.
            StringBuilder s = InizioRecord("M");
            Campo(s, Annullamento.ARCRiferimento);
            Campo(s, Annullamento.MotivoAnnullamento);
            Campo(s, Annullamento.AnnullamentoInformazioni);
            Campo(s, Annullamento.LinguaAnnullamentoInformazioni);
            return new List<string> { s.ToString() };
        }
    }
}

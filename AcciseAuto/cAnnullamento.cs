/*
 * A plain holder that cIE810 fills and writes: DataTrasmissione becomes its flow date, and the
 * other strings become its fields.
 */
using System;

namespace AcciseAuto
{
    /// <summary>Data of an e-AD cancellation (cIE810).</summary>
    public class cAnnullamento
    {
        public string ARCRiferimento { get; set; }
        public DateTime DataTrasmissione { get; set; }
        public string MotivoAnnullamento { get; set; }
        public string AnnullamentoInformazioni { get; set; }
        public string LinguaAnnullamentoInformazioni { get; set; }
    }
}

using System;
using System.Collections.Generic;

namespace AcciseAuto
{
    /// <summary>
    /// Signs and sends an excise file that exists already (NomeFile, e.g. AB120305.C01): the
    /// settings read, the checks, the signing and the sending of the other messages, no file
    /// written.
    /// </summary>
    public class cFirmaFile : cMessaggioAccise
    {
        public string NomeFile { get; set; }

        public cFirmaFile(string pAmbienteReale, string pConnessioneArcproc, string pConnessioneAzienda)
            : base(pAmbienteReale, pConnessioneArcproc, pConnessioneAzienda)
        { }

        protected override string TipoMessaggio { get { return ""; } }

        protected override DateTime DataFlusso { get { return DateTime.Today; } }

        protected override bool ScriveFile { get { return false; } }

        protected override List<string> Record()
        {
            return new List<string>();
        }

        protected override bool PreparaNomeFlusso()
        {
            NomeCompletoFlusso = NomeFile;
            return true;
        }
    }
}

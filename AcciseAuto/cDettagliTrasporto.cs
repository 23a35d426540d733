/// <summary>
/// One transport unit of an e-AD change of destination (cIE813). In the global namespace: the e-AD form
/// names it Global.cDettagliTrasporto.
/// </summary>
public class cDettagliTrasporto
{
    public short UnitaTrasporto { get; set; }
    public string IdentificativoUnitaTrasporto { get; set; }
    public string IdentificazioneCommercialeSigilli { get; set; }
    public string LinguaInformazioniSigilli { get; set; }
    public string InformazioniAggiuntive { get; set; }
    public string LinguaInformazioniAggiuntive { get; set; }
}

using System.Windows.Forms;

namespace SytaVan
{
	/// <summary>
	/// The backing fields of FRM15DIBE's control properties (FRM15DIBE.cs), which no folder holds.
	/// The form's layout, its start and its logic are not in the repo either: only the fields are
	/// written here.
	/// </summary>
	public partial class FRM15DIBE
	{
		private NTSLabel _lbtb_progdatafrizzanti;
		private NTSLabel _lbtb_progregMCR;
		private NTSLabel _lbtb_progdataMCR;
		private NTSLabel _lbtb_progregspumanti;
		private NTSLabel _lbtb_progdataspumanti;
		private NTSLabel _lbtb_saldoPrec;
		private NTSFlowLayoutPanel _FlDibe1;
		private NTSGroupBox _FmProgressivi;
		private NTSGroupBox _FmVecchiRegistri;
		private NTSGroupBox _FmAccise;
		private NTSFlowLayoutPanel _FlDibe2;
		private NTSGroupBox _fmSpeditore;
		private NTSTextBoxStr _edTb_SpeditoreContoGaranzia;
		private NTSLabel _lbTb_SpeditoreContoGaranzia;
		private NTSComboBox _cbTb_TipologiaGaranti;
		private NTSComboBox _cbTb_SpeditoreTipologiaGaranzia;
		private NTSLabel _lbTb_TipologiaGaranti;
		private NTSLabel _lbTb_SpeditoreTipologiaGaranzia;
		private NTSGroupBox _FmLuogoSpedizione;
		private NTSTextBoxStr _edTb_LuogoSpedLocalita;
		private NTSTextBoxStr _edTb_LuogoSpedCAP;
		private NTSLabel _lbTb_LuogoSpedLocalita;
		private NTSTextBoxStr _edTb_LuogoSpedNumeroCivico;
		private NTSLabel _lbTb_LuogoSpedCAP;
		private NTSTextBoxStr _edTb_LuogoSpedIndirizzo;
		private NTSLabel _lbTb_LuogoSpedNumeroCivico;
		private NTSLabel _lbTb_LuogoSpedIndirizzo;
		private NTSLabel _lbTb_LuogoSpedAccisa;
		private NTSTextBoxStr _edTb_LuogoSpedAccisa;
		private NTSLabel _lbTb_LuogoSpedDenominazione;
		private NTSTextBoxStr _edTb_LuogoSpedDenominazione;
		private NTSGroupBox _FmParametriDogane;
		private NTSTextBoxStr _edTb_ProgressivoSede;
		private NTSTextBoxStr _edTb_CodiceUA;
		private NTSLabel _lbTb_ProgressivoSede;
		private NTSLabel _lbTb_CodiceUA;
		private NTSTextBoxStr _edTb_UtenteTelematico;
		private NTSLabel _lbTb_UtenteTelematico;
		private NTSTextBoxStr _edTb_PasswordKeystore;
		private NTSLabel _lbTb_PasswordKeystore;
		private NTSTextBoxStr _edTb_PasswordTelematico;
		private NTSLabel _lbTb_PasswordTelematico;
		private NTSGroupBox _FmRepository;
		private NTSComboBox _cbTb_TipoImballaggio;
		private NTSLabel _lbTb_TipoImballaggio;
		private NTSTextBoxStr _edTb_FileCertificato;
		private NTSLabel _lbTb_FileCertificato;
		private NTSTextBoxStr _edTb_CartellaDestinazione;
		private NTSLabel _lbTb_CartellaDestinazione;
		private NTSTextBoxStr _edTb_SezioneDoganale;
		private NTSLabel _lbTb_SezioneDoganale;
		private NTSLabel _lbTb_codfiscpariva;
		private NTSTextBoxStr _edTb_codfiscpariva;
		private NTSGroupBox _fmGaranzia;
		private NTSComboBox _cbTb_tipodeposito;
		private NTSLabel _lbTb_tipodeposito;
		private NTSTabPage _TabPage3;
		private NTSPanel _pnDibe3;
		private NTSFlowLayoutPanel _flDibe3;
		private NTSGroupBox _fmAttivazione;
		private NTSLabel _lbMatricolaBusiness;
		private NTSTextBoxStr _edMatricolaBusiness;
		private NTSLabel _lbPartitaIvaBusiness;
		private NTSTextBoxStr _edPartitaIvaBusiness;
		private NTSLabel _lbMatricola15gradi;
		private NTSTextBoxStr _edMatricola15gradi;
		private NTSLabel _lbChiaveAttivazione;
		private NTSMemoBox _edChiaveAttivazione;
		private NTSLabel _lbUtentiBusiness;
		private NTSLabel _lbVersioneBusiness;
		private NTSTextBoxStr _edUtentiBusiness;
		private NTSTextBoxStr _edVersioneBusiness;
	}
}

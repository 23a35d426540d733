/*
 * Exposes this child form's controls through public virtual properties: labels, string text boxes,
 * combo boxes, a memo box, group boxes, flow layout panels, a panel and a tab page. Each property
 * is a get/set pair over a same-named field that starts with an underscore. Getters hand back the
 * stored reference without locking. Setters store the new reference inside a lock on the form
 * instance, so all setters run one at a time and also wait on any other code that locks on this
 * form. Because the properties are virtual, a derived form can replace any accessor.
 */
using System.Windows.Forms;

namespace SytaVan
{
	public partial class FRM15DIBE : FRM__CHIL 
	{
		/// <summary>
		/// Every property below follows this pattern. The setter accepts any value, null included,
		/// and does no validation, change notification or event hookup. The getter returns exactly
		/// what was last stored.
		/// </summary>
		public virtual NTSLabel lbtb_progdatafrizzanti 
		{
			// The getter takes no lock. Two reads on either side of a concurrent set can therefore
			// return different controls, and a caller that needs a stable reference should read
			// the property once into a local.
			get { return _lbtb_progdatafrizzanti;}
			// Synchronized on an instance setter locks this form object for the whole call, the
			// same monitor lock(this) would use. Only the setter carries it, so a read can run
			// while another thread is inside the set.
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbtb_progdatafrizzanti = value;}
		}
		/// <summary>
		/// Being virtual, this property can be overridden in a derived form. The override's setter
		/// is locked only if it carries its own Synchronized attribute, because the attribute
		/// applies only to the method body it decorates.
		/// </summary>
		public virtual NTSLabel lbtb_progregMCR 
		{
			get { return _lbtb_progregMCR;}
			// The lock covers the whole form, not just this property. Setting two different
			// controls from two threads still runs one after the other, and either set waits if
			// other code holds lock on the form.
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbtb_progregMCR = value;}
		}
		/// <summary>
		/// Setting a property only swaps the stored reference. It does not add the new control to a
		/// parent, remove the old one from the form, or dispose it, so whatever placed the earlier
		/// control on screen keeps showing that control.
		/// </summary>
		public virtual NTSLabel lbtb_progdataMCR 
		{
			get { return _lbtb_progdataMCR;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbtb_progdataMCR = value;}
		}
		public virtual NTSLabel lbtb_progregspumanti 
		{
			get { return _lbtb_progregspumanti;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbtb_progregspumanti = value;}
		}
		public virtual NTSLabel lbtb_progdataspumanti 
		{
			get { return _lbtb_progdataspumanti;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbtb_progdataspumanti = value;}
		}
		/// <summary>
		/// This is the last member with the lowercase lbtb_ prefix, which differs from the lbTb_
		/// prefix used further down. C# names are case sensitive, so references and renames must
		/// match the exact casing.
		/// </summary>
		public virtual NTSLabel lbtb_saldoPrec 
		{
			get { return _lbtb_saldoPrec;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbtb_saldoPrec = value;}
		}
		/// <summary>
		/// This is a container property. Assigning a different panel here does not move the
		/// controls inside the old one, because the setter writes nothing but the field.
		/// </summary>
		public virtual NTSFlowLayoutPanel FlDibe1 
		{
			get { return _FlDibe1;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FlDibe1 = value;}
		}
		/// <summary>
		/// The group-box properties hold only the box reference. Which controls a box contains
		/// lives in that box's Controls collection, which these accessors never touch.
		/// </summary>
		public virtual NTSGroupBox FmProgressivi 
		{
			get { return _FmProgressivi;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FmProgressivi = value;}
		}
		public virtual NTSGroupBox FmVecchiRegistri 
		{
			get { return _FmVecchiRegistri;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FmVecchiRegistri = value;}
		}
		public virtual NTSGroupBox FmAccise 
		{
			get { return _FmAccise;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FmAccise = value;}
		}
		public virtual NTSFlowLayoutPanel FlDibe2 
		{
			get { return _FlDibe2;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FlDibe2 = value;}
		}
		public virtual NTSGroupBox fmSpeditore 
		{
			get { return _fmSpeditore;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _fmSpeditore = value;}
		}
		/// <summary>
		/// Editors and their captions come in pairs that share the text after the edTb_, cbTb_ or
		/// lbTb_ prefix. The pairing exists only in the names: nothing here links a label to its
		/// editor, so renaming one side leaves the other unchanged.
		/// </summary>
		public virtual NTSTextBoxStr edTb_SpeditoreContoGaranzia 
		{
			get { return _edTb_SpeditoreContoGaranzia;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_SpeditoreContoGaranzia = value;}
		}
		public virtual NTSLabel lbTb_SpeditoreContoGaranzia 
		{
			get { return _lbTb_SpeditoreContoGaranzia;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_SpeditoreContoGaranzia = value;}
		}
		/// <summary>
		/// Exposes the combo box object rather than a selected value. Callers read or change the
		/// selection through the returned control, and nothing here limits which item may be
		/// chosen.
		/// </summary>
		public virtual NTSComboBox cbTb_TipologiaGaranti 
		{
			get { return _cbTb_TipologiaGaranti;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _cbTb_TipologiaGaranti = value;}
		}
		/// <summary>
		/// This combo box and its caption label are separate properties with separate locks on set.
		/// Replacing one does not update or check the other.
		/// </summary>
		public virtual NTSComboBox cbTb_SpeditoreTipologiaGaranzia 
		{
			get { return _cbTb_SpeditoreTipologiaGaranzia;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _cbTb_SpeditoreTipologiaGaranzia = value;}
		}
		public virtual NTSLabel lbTb_TipologiaGaranti 
		{
			get { return _lbTb_TipologiaGaranti;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_TipologiaGaranti = value;}
		}
		public virtual NTSLabel lbTb_SpeditoreTipologiaGaranzia 
		{
			get { return _lbTb_SpeditoreTipologiaGaranzia;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_SpeditoreTipologiaGaranzia = value;}
		}
		/// <summary>
		/// Source order follows no layout. Some pairs declare the label before the editor and
		/// others the reverse, and the order of declaration affects neither placement nor tab order
		/// at run time.
		/// </summary>
		public virtual NTSGroupBox FmLuogoSpedizione 
		{
			get { return _FmLuogoSpedizione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FmLuogoSpedizione = value;}
		}
		/// <summary>
		/// Text boxes are exposed as controls, not as strings. The text they carry is read and
		/// written through the returned object, so an empty or null value is handled by whoever
		/// reads it, not by this accessor.
		/// </summary>
		public virtual NTSTextBoxStr edTb_LuogoSpedLocalita 
		{
			get { return _edTb_LuogoSpedLocalita;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_LuogoSpedLocalita = value;}
		}
		public virtual NTSTextBoxStr edTb_LuogoSpedCAP 
		{
			get { return _edTb_LuogoSpedCAP;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_LuogoSpedCAP = value;}
		}
		public virtual NTSLabel lbTb_LuogoSpedLocalita 
		{
			get { return _lbTb_LuogoSpedLocalita;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_LuogoSpedLocalita = value;}
		}
		public virtual NTSTextBoxStr edTb_LuogoSpedNumeroCivico 
		{
			get { return _edTb_LuogoSpedNumeroCivico;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_LuogoSpedNumeroCivico = value;}
		}
		public virtual NTSLabel lbTb_LuogoSpedCAP 
		{
			get { return _lbTb_LuogoSpedCAP;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_LuogoSpedCAP = value;}
		}
		public virtual NTSTextBoxStr edTb_LuogoSpedIndirizzo 
		{
			get { return _edTb_LuogoSpedIndirizzo;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_LuogoSpedIndirizzo = value;}
		}
		public virtual NTSLabel lbTb_LuogoSpedNumeroCivico 
		{
			get { return _lbTb_LuogoSpedNumeroCivico;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_LuogoSpedNumeroCivico = value;}
		}
		public virtual NTSLabel lbTb_LuogoSpedIndirizzo 
		{
			get { return _lbTb_LuogoSpedIndirizzo;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_LuogoSpedIndirizzo = value;}
		}
		public virtual NTSLabel lbTb_LuogoSpedAccisa 
		{
			get { return _lbTb_LuogoSpedAccisa;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_LuogoSpedAccisa = value;}
		}
		/// <summary>
		/// Here the editor follows its label, the reverse of the neighbouring pairs. Nothing
		/// depends on that order.
		/// </summary>
		public virtual NTSTextBoxStr edTb_LuogoSpedAccisa 
		{
			get { return _edTb_LuogoSpedAccisa;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_LuogoSpedAccisa = value;}
		}
		public virtual NTSLabel lbTb_LuogoSpedDenominazione 
		{
			get { return _lbTb_LuogoSpedDenominazione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_LuogoSpedDenominazione = value;}
		}
		public virtual NTSTextBoxStr edTb_LuogoSpedDenominazione 
		{
			get { return _edTb_LuogoSpedDenominazione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_LuogoSpedDenominazione = value;}
		}
		/// <summary>
		/// Exposes the group box itself. Its enabled or visible state, and that of the controls it
		/// contains, are set through the returned object, not through this accessor.
		/// </summary>
		public virtual NTSGroupBox FmParametriDogane 
		{
			get { return _FmParametriDogane;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FmParametriDogane = value;}
		}
		/// <summary>
		/// The stored reference is returned unchanged. Any numeric or formatted meaning of the text
		/// must be parsed and checked by the code that reads the control.
		/// </summary>
		public virtual NTSTextBoxStr edTb_ProgressivoSede 
		{
			get { return _edTb_ProgressivoSede;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_ProgressivoSede = value;}
		}
		public virtual NTSTextBoxStr edTb_CodiceUA 
		{
			get { return _edTb_CodiceUA;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_CodiceUA = value;}
		}
		public virtual NTSLabel lbTb_ProgressivoSede 
		{
			get { return _lbTb_ProgressivoSede;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_ProgressivoSede = value;}
		}
		public virtual NTSLabel lbTb_CodiceUA 
		{
			get { return _lbTb_CodiceUA;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_CodiceUA = value;}
		}
		public virtual NTSTextBoxStr edTb_UtenteTelematico 
		{
			get { return _edTb_UtenteTelematico;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_UtenteTelematico = value;}
		}
		public virtual NTSLabel lbTb_UtenteTelematico 
		{
			get { return _lbTb_UtenteTelematico;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_UtenteTelematico = value;}
		}
		/// <summary>
		/// Like every other text box here, this returns the control reference alone. Reading its
		/// text goes through the returned object, and the setter puts no condition on what is
		/// stored.
		/// </summary>
		public virtual NTSTextBoxStr edTb_PasswordKeystore 
		{
			get { return _edTb_PasswordKeystore;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_PasswordKeystore = value;}
		}
		public virtual NTSLabel lbTb_PasswordKeystore 
		{
			get { return _lbTb_PasswordKeystore;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_PasswordKeystore = value;}
		}
		public virtual NTSTextBoxStr edTb_PasswordTelematico 
		{
			get { return _edTb_PasswordTelematico;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_PasswordTelematico = value;}
		}
		public virtual NTSLabel lbTb_PasswordTelematico 
		{
			get { return _lbTb_PasswordTelematico;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_PasswordTelematico = value;}
		}
		public virtual NTSGroupBox FmRepository 
		{
			get { return _FmRepository;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FmRepository = value;}
		}
		/// <summary>
		/// Assigning a new combo box here does not carry over the items or selection of the
		/// previous one. The old instance keeps its own state.
		/// </summary>
		public virtual NTSComboBox cbTb_TipoImballaggio 
		{
			get { return _cbTb_TipoImballaggio;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _cbTb_TipoImballaggio = value;}
		}
		public virtual NTSLabel lbTb_TipoImballaggio 
		{
			get { return _lbTb_TipoImballaggio;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_TipoImballaggio = value;}
		}
		public virtual NTSTextBoxStr edTb_FileCertificato 
		{
			get { return _edTb_FileCertificato;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_FileCertificato = value;}
		}
		public virtual NTSLabel lbTb_FileCertificato 
		{
			get { return _lbTb_FileCertificato;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_FileCertificato = value;}
		}
		public virtual NTSTextBoxStr edTb_CartellaDestinazione 
		{
			get { return _edTb_CartellaDestinazione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_CartellaDestinazione = value;}
		}
		public virtual NTSLabel lbTb_CartellaDestinazione 
		{
			get { return _lbTb_CartellaDestinazione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_CartellaDestinazione = value;}
		}
		/// <summary>
		/// These members, like all the others, have no backing logic beyond the field. Adding
		/// validation or side effects to a setter would run inside the form-wide lock and block
		/// every other setter while it runs.
		/// </summary>
		public virtual NTSTextBoxStr edTb_SezioneDoganale 
		{
			get { return _edTb_SezioneDoganale;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_SezioneDoganale = value;}
		}
		public virtual NTSLabel lbTb_SezioneDoganale 
		{
			get { return _lbTb_SezioneDoganale;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_SezioneDoganale = value;}
		}
		public virtual NTSLabel lbTb_codfiscpariva 
		{
			get { return _lbTb_codfiscpariva;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_codfiscpariva = value;}
		}
		public virtual NTSTextBoxStr edTb_codfiscpariva 
		{
			get { return _edTb_codfiscpariva;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edTb_codfiscpariva = value;}
		}
		public virtual NTSGroupBox fmGaranzia 
		{
			get { return _fmGaranzia;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _fmGaranzia = value;}
		}
		/// <summary>
		/// After the cbTb_ prefix this name is all lowercase, unlike most of its neighbours. Code
		/// that refers to it, including any reflection by name, must use this exact spelling.
		/// </summary>
		public virtual NTSComboBox cbTb_tipodeposito 
		{
			get { return _cbTb_tipodeposito;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _cbTb_tipodeposito = value;}
		}
		public virtual NTSLabel lbTb_tipodeposito 
		{
			get { return _lbTb_tipodeposito;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbTb_tipodeposito = value;}
		}
		/// <summary>
		/// This is the only tab-page property. It and the two properties after it use the suffix 3
		/// with a lowercase fl, unlike FlDibe1 and FlDibe2, so name-based lookups must match that
		/// casing.
		/// </summary>
		public virtual NTSTabPage TabPage3 
		{
			get { return _TabPage3;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _TabPage3 = value;}
		}
		/// <summary>
		/// This is the only NTSPanel property. Assigning it replaces the stored reference only and
		/// does not move the flow layout panel or anything else into it.
		/// </summary>
		public virtual NTSPanel pnDibe3 
		{
			get { return _pnDibe3;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _pnDibe3 = value;}
		}
		public virtual NTSFlowLayoutPanel flDibe3 
		{
			get { return _flDibe3;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _flDibe3 = value;}
		}
		/// <summary>
		/// This group box name starts with a lowercase fm, as do fmSpeditore and fmGaranzia, while
		/// the other group boxes start with Fm. Casing matters in every reference.
		/// </summary>
		public virtual NTSGroupBox fmAttivazione 
		{
			get { return _fmAttivazione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _fmAttivazione = value;}
		}
		/// <summary>
		/// The labels and text boxes from here on drop the Tb_ part of the prefix. Code built
		/// around the edTb_ or lbTb_ patterns will not find them by prefix.
		/// </summary>
		public virtual NTSLabel lbMatricolaBusiness 
		{
			get { return _lbMatricolaBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbMatricolaBusiness = value;}
		}
		public virtual NTSTextBoxStr edMatricolaBusiness 
		{
			get { return _edMatricolaBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edMatricolaBusiness = value;}
		}
		public virtual NTSLabel lbPartitaIvaBusiness 
		{
			get { return _lbPartitaIvaBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbPartitaIvaBusiness = value;}
		}
		public virtual NTSTextBoxStr edPartitaIvaBusiness 
		{
			get { return _edPartitaIvaBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edPartitaIvaBusiness = value;}
		}
		public virtual NTSLabel lbMatricola15gradi 
		{
			get { return _lbMatricola15gradi;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbMatricola15gradi = value;}
		}
		public virtual NTSTextBoxStr edMatricola15gradi 
		{
			get { return _edMatricola15gradi;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edMatricola15gradi = value;}
		}
		public virtual NTSLabel lbChiaveAttivazione 
		{
			get { return _lbChiaveAttivazione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbChiaveAttivazione = value;}
		}
		/// <summary>
		/// This is the only NTSMemoBox property. Every other editor here is an NTSTextBoxStr or an
		/// NTSComboBox, so generic handling of editors must allow for this type.
		/// </summary>
		public virtual NTSMemoBox edChiaveAttivazione 
		{
			get { return _edChiaveAttivazione;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edChiaveAttivazione = value;}
		}
		public virtual NTSLabel lbUtentiBusiness 
		{
			get { return _lbUtentiBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbUtentiBusiness = value;}
		}
		public virtual NTSLabel lbVersioneBusiness 
		{
			get { return _lbVersioneBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbVersioneBusiness = value;}
		}
		public virtual NTSTextBoxStr edUtentiBusiness 
		{
			get { return _edUtentiBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edUtentiBusiness = value;}
		}
		/// <summary>
		/// This is the final member. A Windows Forms control's members generally must be used on
		/// the thread that created it. The setter's lock only orders reference swaps and does not
		/// make it safe to use the returned control from another thread.
		/// </summary>
		public virtual NTSTextBoxStr edVersioneBusiness 
		{
			get { return _edVersioneBusiness;}
			[System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _edVersioneBusiness = value;}
		}
	}
}

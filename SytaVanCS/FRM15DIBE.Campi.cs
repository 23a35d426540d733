/*
 * Builds, loads and saves the settings form for the TABHHDIBE row. Init stores the menu,
 * application and call parameters and picks the company. It then builds the controls and creates
 * the CLE15DIBE entity from BN15DIBE/BE15DIBE, initialised on TABHHDIBE. InitializeComponent fills
 * each public declared property of FRM15DIBE with a new control of its own type by reflection,
 * then nests and places them. On Load the entity opens the row and each box whose name, after its
 * first two letters, matches a column is bound to it. On closing, pending changes are saved or put
 * back. Load and FormClosing use oCleDibe without a null check, so Init must have succeeded before
 * the form is shown.
 */
using System;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace SytaVan
{
	/// <summary>
	/// The backing fields of FRM15DIBE's control properties (FRM15DIBE.cs), which no other file holds, and
	/// (written here too, not in the repo) the plainest layout of those controls, the opening of the
	/// entity CLE15DIBE (BE15DIBE) on TABHHDIBE, the binding of the settings row and its save on closing.
	/// </summary>
	public partial class FRM15DIBE
	{
		/// <summary>
		/// Each field is set through its property in FRM15DIBE.cs when InitializeComponent's
		/// reflection loop assigns a new control to that property.
		/// </summary>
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
		/// <summary>
		/// The only memo box; the layout gives it a height of 60 where every other control gets 22.
		/// </summary>
		private NTSMemoBox _edChiaveAttivazione;
		private NTSLabel _lbUtentiBusiness;
		private NTSLabel _lbVersioneBusiness;
		private NTSTextBoxStr _edUtentiBusiness;
		private NTSTextBoxStr _edVersioneBusiness;

		/// <summary>
		/// Set only by a successful Init; Load and FormClosing call it directly.
		/// </summary>
		public CLE15DIBE oCleDibe;
		public CLE__CLDP oCallParams;
		/// <summary>
		/// Stays null until File_Apri fills it, and FormClosing reads null as nothing to save.
		/// </summary>
		public DataSet dsDibe;
		/// <summary>
		/// Created with the form, but it has no data source until Load sets one.
		/// </summary>
		public BindingSource dcDibe = new BindingSource();

		public bool Init(CLE__MENU Menu, CLE__CLDP Param, string Ditta = "", CLE__EVNT SharedControls = null)
		{
			oMenu = Menu;
			oApp = oMenu.App;
			oCallParams = Param;
			// Only an exact empty string falls back to the application's company; a null Ditta is
			// kept as null.
			DittaCorrente = Ditta != "" ? Ditta : oApp.Ditta;
			// The controls are built before the entity exists, so when entity creation fails
			// below, the form already has its controls but Init returns false.
			InitializeComponent();
			// The ref parameters below need variables of type object, so the form and the menu's
			// object are copied into object locals.
			object oEnti = null, oComm = oMenu.oCleComm, oFrm = this;
			string szErrore = "";
			// On failure szErrore holds the reason and oEnti stays unusable, so the method stops
			// before the cast.
			if (!CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15DIBE", "BE15DIBE", ref oEnti, ref szErrore))
			{
				// The reason is wrapped in bars on its own line, so an empty or space-padded
				// message is still visible.
				oApp.MsgBoxErr(oApp.Tr(ref oFrm, 128381612052050201, "ERRORE in fase di creazione Entity:" + "\r\n" + "|" + szErrore + "|"));
				return false;
			}
			oCleDibe = (CLE15DIBE)oEnti;
			// Subscribed before the entity's Init, so events raised during Init already reach
			// GestisciEventiEntity.
			oCleDibe.RemoteEvent += GestisciEventiEntity;
			// Init's result is the entity's own Init result on table TABHHDIBE.
			return oCleDibe.Init(ref oApp, ref oScript, ref oComm, "TABHHDIBE", false, "", "");
		}

		/// <summary>The controls of FRM15DIBE.cs, one for each of its properties.</summary>
		private Control[] Controlli()
		{
			// Uses the same property filter as InitializeComponent, so it returns exactly the
			// controls created there. A property whose value is not a Control throws
			// InvalidCastException.
			return Array.ConvertAll(typeof(FRM15DIBE).GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly), p => (Control)p.GetValue(this, null));
		}

		/// <summary>The plainest layout: the flow panels one under the other, then the tab page; in each
		/// group box a label per row (its text the name of what it labels) and its box beside it.</summary>
		public override void InitializeComponent()
		{
			foreach (PropertyInfo p in typeof(FRM15DIBE).GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly))
			{
				Control c = (Control)Activator.CreateInstance(p.PropertyType);
				c.Name = p.Name;
				p.SetValue(this, c, null);
			}
			FlDibe1.Controls.AddRange(new Control[] { FmProgressivi, FmVecchiRegistri, FmAccise });
			FmProgressivi.Controls.AddRange(new Control[] { lbtb_progdatafrizzanti, lbtb_progregMCR, lbtb_progdataMCR, lbtb_progregspumanti, lbtb_progdataspumanti, lbtb_saldoPrec });
			FlDibe2.Controls.AddRange(new Control[] { fmSpeditore, FmLuogoSpedizione, FmParametriDogane, FmRepository, fmGaranzia });
			fmSpeditore.Controls.AddRange(new Control[] { lbTb_SpeditoreContoGaranzia, edTb_SpeditoreContoGaranzia, lbTb_TipologiaGaranti, cbTb_TipologiaGaranti, lbTb_SpeditoreTipologiaGaranzia, cbTb_SpeditoreTipologiaGaranzia });
			FmLuogoSpedizione.Controls.AddRange(new Control[] { lbTb_LuogoSpedDenominazione, edTb_LuogoSpedDenominazione, lbTb_LuogoSpedIndirizzo, edTb_LuogoSpedIndirizzo, lbTb_LuogoSpedNumeroCivico, edTb_LuogoSpedNumeroCivico,
				lbTb_LuogoSpedCAP, edTb_LuogoSpedCAP, lbTb_LuogoSpedLocalita, edTb_LuogoSpedLocalita, lbTb_LuogoSpedAccisa, edTb_LuogoSpedAccisa });
			FmParametriDogane.Controls.AddRange(new Control[] { lbTb_ProgressivoSede, edTb_ProgressivoSede, lbTb_CodiceUA, edTb_CodiceUA, lbTb_UtenteTelematico, edTb_UtenteTelematico,
				lbTb_PasswordKeystore, edTb_PasswordKeystore, lbTb_PasswordTelematico, edTb_PasswordTelematico });
			FmRepository.Controls.AddRange(new Control[] { lbTb_TipoImballaggio, cbTb_TipoImballaggio, lbTb_FileCertificato, edTb_FileCertificato, lbTb_CartellaDestinazione, edTb_CartellaDestinazione,
				lbTb_SezioneDoganale, edTb_SezioneDoganale, lbTb_codfiscpariva, edTb_codfiscpariva });
			fmGaranzia.Controls.AddRange(new Control[] { lbTb_tipodeposito, cbTb_tipodeposito });
			TabPage3.Controls.Add(pnDibe3);
			pnDibe3.Controls.Add(flDibe3);
			flDibe3.Controls.Add(fmAttivazione);
			fmAttivazione.Controls.AddRange(new Control[] { lbMatricolaBusiness, edMatricolaBusiness, lbPartitaIvaBusiness, edPartitaIvaBusiness, lbMatricola15gradi, edMatricola15gradi,
				lbChiaveAttivazione, edChiaveAttivazione, lbUtentiBusiness, edUtentiBusiness, lbVersioneBusiness, edVersioneBusiness });
			foreach (NTSGroupBox fm in new[] { FmProgressivi, FmVecchiRegistri, FmAccise, fmSpeditore, FmLuogoSpedizione, FmParametriDogane, FmRepository, fmGaranzia, fmAttivazione })
			{
				int y = 0, nFondo = 16;
				foreach (Control c in fm.Controls)
				{
					if (c is NTSLabel)
					{
						y = nFondo + 4;
						c.Text = c.Name.Substring(c.Name.StartsWith("lbTb_", StringComparison.OrdinalIgnoreCase) ? 5 : 2);
					}
					c.SetBounds(c is NTSLabel ? 8 : 180, y, c is NTSLabel ? 170 : 200, c is NTSMemoBox ? 60 : 22);
					nFondo = Math.Max(nFondo, c.Bottom);
				}
				fm.Text = fm.Name.Substring(2);
				fm.Size = new Size(390, nFondo + 10);
			}
			foreach (FlowLayoutPanel fl in new[] { FlDibe1, FlDibe2, flDibe3 })
			{
				fl.Dock = DockStyle.Top;
				fl.AutoSize = true;
			}
			pnDibe3.Dock = DockStyle.Fill;
			TabPage3.Dock = DockStyle.Fill;
			Controls.AddRange(new Control[] { TabPage3, FlDibe2, FlDibe1 });
			Size = new Size(1220, 980);
			Text = "FRM15DIBE";
			Load += FRM15DIBE_Load;
			FormClosing += FRM15DIBE_FormClosing;
		}

		/// <summary>The settings row opened; each box whose name carries a TABHHDIBE column (edTb_CodiceUA:
		/// tb_codiceua) bound to it, the others left unbound. No file gives the combos' lists: they bind
		/// their text (a code typed or shown as it is).</summary>
		public virtual void FRM15DIBE_Load(object sender, EventArgs e)
		{
			// Any exception while opening or binding is reported through GestErr, and the form
			// stays open unbound.
			try
			{
				// When the row cannot be opened, nothing is bound and dsDibe may remain null,
				// which FormClosing then treats as no changes.
				if (!oCleDibe.File_Apri(ref DittaCorrente, ref dsDibe)) return;
				// Every binding below goes through this one BindingSource, so all boxes follow the
				// same current row.
				dcDibe.DataSource = dsDibe.Tables["TABHHDIBE"];
				// Labels, panels and the memo box pass through this loop but are skipped by the
				// type test.
				foreach (Control c in Controlli())
				{
					// The first two letters ("ed" or "cb") are dropped to get the column name, for
					// example cbTb_tipodeposito becomes Tb_tipodeposito.
					// DataColumnCollection.Contains ignores case when matching. Boxes such as
					// edMatricolaBusiness stay unbound unless the table has a column of that name.
					if (!(c is NTSTextBoxStr || c is NTSComboBox) || !dsDibe.Tables["TABHHDIBE"].Columns.Contains(c.Name.Substring(2))) continue;
					// DataBindings[0] is the Text binding added on the next line, the only binding
					// a combo gets here. The handler runs only after that binding exists.
					if (c is NTSComboBox) c.Validated += (s, ev) => ((Control)s).DataBindings[0].ReadValue();	// left with a code its column refuses, it shows the stored one again, as .NET's binding does
					// OnPropertyChanged writes each change of text into the row at once, and the
					// null value "" shows a DBNull column as empty text.
					if (c is NTSComboBox) c.DataBindings.Add("Text", dcDibe, c.Name.Substring(2).ToLower(), true, DataSourceUpdateMode.OnPropertyChanged, "");
					else ((NTSTextBoxStr)c).NTSDbField = "tabhhdibe." + c.Name.Substring(2).ToLower();
				}
				// Runs after the loop, so the NTSDbField names set on the text boxes are already
				// in place when the form's bindings are added.
				NTSFormAddDataBinding(dcDibe, this);
			}
			catch (Exception ex)
			{
				// GestErr takes the form by ref, which needs a variable of type object.
				object oFrm = this;
				CLN__STD.GestErr(ex, ref oFrm, "");
			}
		}

		/// <summary>Closing with changes asks whether to save: Yes saves (a failed save keeps the form
		/// open), No puts the row back as it was, Cancel keeps the form open.</summary>
		public virtual void FRM15DIBE_FormClosing(object sender, FormClosingEventArgs e)
		{
			// An exception while checking or saving is reported, and e.Cancel keeps whatever value
			// it had by then.
			try
			{
				// Validates the control that has focus, so its last edit reaches the row before
				// RecordIsChanged is asked.
				ValidaLastControl();
				// A form whose row never opened, or an unchanged row, closes without a question.
				if (dsDibe == null || !oCleDibe.RecordIsChanged()) return;
				object oFrm = this;
				// The question defaults to Yes.
				switch (oApp.MsgBoxInfoYesNoCancel_DefYes(oApp.Tr(ref oFrm, 128381612052050202, "Salvare le modifiche apportate?")))
				{
					case DialogResult.Yes:
						// A save that fails cancels the closing, so the edits are not lost.
						if (!oCleDibe.File_Aggiorna(false)) e.Cancel = true;
						break;
					case DialogResult.No:
						// The row is restored and the form closes.
						oCleDibe.RecordRipristina(0, "");
						break;
					default:
						// Cancel, and any other result, keeps the form open with its edits.
						e.Cancel = true;
						break;
				}
			}
			catch (Exception ex)
			{
				object oFrm = this;
				CLN__STD.GestErr(ex, ref oFrm, "");
			}
		}
	}
}

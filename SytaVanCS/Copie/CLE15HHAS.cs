/*
 * Business layer for editing tabhhas rows. Init binds to the CLD15HHAS data object created by the
 * base class, and SetDefaultValue sets the action-log options and column defaults. Column edits
 * are validated by dispatching, through reflection, to public per-column handlers that check codes
 * and fill in descriptions. TestPreSalva checks added and modified rows before saving, stopping at
 * the first problem. The two bulk operations are forwarded to the data layer with the current
 * company. Problems are reported to the user through ThrowRemoteEvent messages or through GestErr.
 */
using System;
using System.Data;
using Microsoft.VisualBasic.CompilerServices;
using SytaVan;
using static SytaVan.CLN__STD;

namespace SytaVan
{

	// - Gestione Eventi -
	public class CLE15HHAS : CLE__BASE
	{
		/// <summary>
		/// Set in Init from the base data object; it stays null until Init has run, and every other
		/// method relies on it.
		/// </summary>
		public CLD15HHAS oCldHhas;

		public CLE15HHAS() : base()
		{
			// Fixed at construction; the properties below expose these values read-only.
			this.Moduli_P = 548;
			this.ModuliExt_P = 4096;
			this.ModuliSup_P = 0;
			this.ModuliSupExt_P = 0;
			this.ModuliPtn_P = 0;
			this.ModuliPtnExt_P = 0;
		}

		private int Moduli_P;
		private int ModuliExt_P;
		private int ModuliSup_P;
		private int ModuliSupExt_P;
		private int ModuliPtn_P;
		private int ModuliPtnExt_P;

		public int Moduli
		{
			get
			{
				return this.Moduli_P;
			}
		}
		public int ModuliExt
		{
			get
			{
				return this.ModuliExt_P;
			}
		}
		public int ModuliSup
		{
			get
			{
				return this.ModuliSup_P;
			}
		}
		public int ModuliSupExt
		{
			get
			{
				return this.ModuliSupExt_P;
			}
		}
		public int ModuliPtn
		{
			get
			{
				return this.ModuliPtn_P;
			}
		}
		public int ModuliPtnExt
		{
			get
			{
				return this.ModuliPtnExt_P;
			}
		}

		public override bool Init(ref CLE__APP App, ref INT__SCRIPT oScriptEngine, ref object oCleLbmenu, string strTabella, bool bFiller1, string strFiller1, string strFiller2)
		{
			// While the data-layer name is still the base default, it is switched to BD15HHAS
			// before base.Init uses it.
			if ((strNomeDal ?? "") == "BD__BASE")
				strNomeDal = "BD15HHAS";
			// Passes false and empty strings whatever the caller supplied for the three filler
			// arguments.
			base.Init(ref App, ref oScriptEngine, ref oCleLbmenu, strTabella, false, "", "");
			// The cast requires the base to have created a CLD15HHAS; otherwise the exception
			// leaves Init, which has no catch.
			oCldHhas = (CLD15HHAS)(ocldBase);
			oCldHhas.Init(oApp);
			return true;
		}
		public override void SetDefaultValue(ref DataSet ds)
		{
			// '<NOTE>
			// 'Definizione dei valori di default dei campi del dataset o delle variabili del programma.
			// '</NOTE>
			object oThis = this;
			try
			{
				strActLog = oCldHhas.GetSettingBus("BS15HHAS", "OPZIONI", ".", "ScriviActlog", "0", " ", " ");
				// When the setting yields a single space, the application-wide ScriviActlogD flag
				// decides, turning logging on with "-1".
				if ((strActLog ?? "") == " ")
				{
					if (oApp.ScriviActlogD)
						strActLog = "-1";
				}
				strActLogProg = "BS15HHAS";
				strActLogNomOggLog = "tabhhas";
				strActLogDesLog = oApp.Tr(ref oThis, 128058229647864100L, "dati relativi all'assegnato agenti");
				// 'Assegnazione valori di default campi
				ds.Tables["tabhhas"].Columns["tb_anno"].DefaultValue = 0;
				ds.Tables["tabhhas"].Columns["tb_qtaasse"].DefaultValue = 0;
				ds.Tables["tabhhas"].Columns["tb_qtaord"].DefaultValue = 0;
				ds.Tables["tabhhas"].Columns["tb_controllo"].DefaultValue = "N";
				ds.Tables["tabhhas"].Columns["codditt"].DefaultValue = this.strDittaCorrente;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				oThis = this;
				GestErr(Err, ref oThis,"");
				ProjectData.ClearProjectError();
			}
		}

		//'  ----------------------------------------------------------
		//'  EVENTI SCREEN
		//'  ----------------------------------------------------------
		public override void BeforeColUpdate(object sender, System.Data.DataColumnChangeEventArgs e)
		{
			string strErrore = "";
			try
			{
				// A failed generic check becomes an NTSException that is caught below, so the
				// per-column handler is not called.
				if (!CheckCellaShort(ref e, ref strErrore))
					throw new NTSException(strErrore);
				// The handler name is built from the lowercased column name, so tb_codhhar reaches
				// BeforeColUpdate_tb_codhhar. GetMethod finds only public methods and matches
				// names case-sensitively, and the handler's bool result is ignored.
				System.Reflection.MethodInfo oMi = this.GetType().GetMethod("BeforeColUpdate_" + e.Column.ColumnName.ToLower());
				if (!(oMi == null))
				{
					oMi.Invoke(this, new object[] { sender, e });
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				Exception e1 = Err;
				object oThis = this;
				GestErr(e1, ref oThis, "");
				ProjectData.ClearProjectError();
			}
		}
		//'-----------------------------------------------------------------
		//'EVENTO: BeforeColUpdate
		//' NomeTabella: tabhhas
		//' Nome Campo: tb_codhhar
		//'-----------------------------------------------------------------
		public virtual bool BeforeColUpdate_tb_codhhar(object sender, DataColumnChangeEventArgs e)
		{
			string strSQLVal = "";
			bool esito = true;
			string strDes = null;
			DataTable TmpRec = null;
			object oThis = this;
			try
			{
				strDes = "";
				// A blank code skips validation, but esito stays true, so the description is
				// cleared to "".
				if (e.ProposedValue.ToString().Trim() != "")
				{
					// The code is upper-cased before validation, so the stored value is always in
					// capitals.
					if (e.ProposedValue.ToString() != e.ProposedValue.ToString().ToUpper())
						e.ProposedValue = e.ProposedValue.ToString().ToUpper();
					esito = oCldHhas.ValCodiceDb(e.ProposedValue.ToString(), strDittaCorrente, "ARTICO", "S", ref strDes, ref TmpRec);
					if (!esito)
					{
						NTSEventArgs oEvt = new NTSEventArgs("", oApp.Tr(ref oThis, 127792254860934700L, "Codice articolo |" + e.ProposedValue.ToString() + "| non corretto"));
						ThrowRemoteEvent(ref oEvt);
						// An invalid code is undone by putting the row's current value back as the
						// proposed value; the description is left as it was.
						e.ProposedValue = e.Row[e.Column.ColumnName];
						esito = false;
					}
				}
				if (esito) e.Row["tb_deshhar"] = strDes;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				Exception e1 = Err;
				oThis = this;
				GestErr(e1, ref oThis, "");
				esito = false;
				ProjectData.ClearProjectError();
			}
			return esito;
		}
		//'-----------------------------------------------------------------
		//'EVENTO: BeforeColUpdate
		//' NomeTabella: tabhhas
		//' Nome Campo: tb_codhhcage
		//'-----------------------------------------------------------------
		public virtual bool BeforeColUpdate_tb_codhhcage(object sender, DataColumnChangeEventArgs e)
		{
			string strSQLVal = "";
			bool esito = true;
			string strDes = null;
			DataTable TmpRec = null;
			object oThis = this;
			try
			{
				strDes = "";
				// An agent code of 0 or less is not validated, and its description is cleared.
				if (NTSCShort(e.ProposedValue) > 0)
				{
					esito = oCldHhas.ValCodiceDb(e.ProposedValue.ToString(), strDittaCorrente, "TABCAGE", "N", ref strDes, ref TmpRec);
					if (!esito)
					{
						NTSEventArgs oEvt = new NTSEventArgs("", oApp.Tr(ref oThis, 127792254834134700L, "Codice agente |" + e.ProposedValue.ToString() + "| non corretto"));
						ThrowRemoteEvent(ref oEvt);
						e.ProposedValue = e.Row[e.Column.ColumnName];
						esito = false;
					}
				}
				if (esito) e.Row["tb_deshhcage"] = strDes;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				Exception e1 = Err;
				oThis = this;
				GestErr(e1, ref oThis, "");
				esito = false;
				ProjectData.ClearProjectError();
			}
			return esito;
		}

		public override void AfterColUpdate(object sender, System.Data.DataColumnChangeEventArgs e)
		{
			try
			{
				// Same reflection dispatch as BeforeColUpdate; this class declares no
				// AfterColUpdate_ handlers, so only public ones defined in a derived class are
				// reached.
				System.Reflection.MethodInfo oMi = this.GetType().GetMethod("AfterColUpdate_" + e.Column.ColumnName.ToLower());
				if (!(oMi == null))
				{
					oMi.Invoke(this, new object[] { sender, e });
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				Exception e1 = Err;
				object oThis = this;
				GestErr(e1, ref oThis, "");
				ProjectData.ClearProjectError();
			}
		}
		
		public override bool TestPreSalva()
		{
			DataRow[] dRow;
			int i = 0;
			bool esito = true;
			object oThis = this;
			NTSEventArgs oEvt;
			try
			{
				// 2022/05/05 controlli di congruità
				// considero solo modifiche e inserimenti
				dRow = dsShared.Tables["tabhhas"].Select(null, null, DataViewRowState.ModifiedCurrent | DataViewRowState.Added);
				// Each failing check sends one message and breaks the loop, so a save attempt
				// reports at most one problem.
				for( i = 0; i <= dRow.Length-1; i++)
				{
					if(dRow[i]["tb_codhhar"].ToString().Trim() == "")
					{
						oEvt = new NTSEventArgs("", oApp.Tr(ref oThis, 127791222087187581L, "Inserire un codice articolo valido."));
						ThrowRemoteEvent(ref oEvt);
						esito = false;
						break;
					}
					if(NTSCShort(dRow[i]["tb_codhhcage"]) <= 0)
					{
						oEvt = new NTSEventArgs("", oApp.Tr(ref oThis, 127791222087187582L, "Inserire un codice agente valido."));
						ThrowRemoteEvent(ref oEvt);
						esito = false;
						break;
					}
					// CheckRecordEsistente only queries rows in Added state, so a modified row
					// whose key was changed to an existing one passes this check.
					if(oCldHhas.CheckRecordEsistente(strDittaCorrente,ref dRow[i]))
					{
						oEvt = new NTSEventArgs("", oApp.Tr(ref oThis, 127791222087187583L, "Record già presente con queste caratteristiche"));
						ThrowRemoteEvent(ref oEvt);
						esito = false;
						break;
					}
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				oThis = this;
				GestErr(Err, ref oThis,"");
				esito = false;
				ProjectData.ClearProjectError();
			}
			return esito;
		}

		//' - Metodi e oggetti aggiuntivi -
		public virtual bool CaricaAgentiMancanti(int nAnno, String sCodart,String sControllo)
		{
			bool esito = false;
			try
			{
				// Adds the current company to the call; the result is true even when no rows were
				// inserted.
				esito = oCldHhas.CaricaAgentiMancanti(strDittaCorrente, nAnno, sCodart, sControllo);
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				GestErr(Err, ref oThis, "");
				esito = false;
				ProjectData.ClearProjectError();
			}
			return esito;
		}
		public virtual bool RicalcoloPrenotato(int nAnno)
		{
			bool esito = false;
			try
			{
				// The whole recalculation runs as one transaction in the data layer, so false
				// means nothing was changed.
				esito = oCldHhas.RicalcoloPrenotato(strDittaCorrente, nAnno);
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				GestErr(Err, ref oThis, "");
				esito = false;
				ProjectData.ClearProjectError();
			}
			return esito;
		}
	}
}

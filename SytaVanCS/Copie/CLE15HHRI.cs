/*
 * Provides the entity layer over a shared DataSet table and delegates all database work to the
 * CLD15HHRI object that base initialisation supplies. Init must run before everything else because
 * it sets up oCldHhri, and Apri must run before InserDatiTTHH0 because it stores the company code.
 * BeforeColUpdate and AfterColUpdate share strPrevCelValue so that an edit which leaves a value
 * unchanged is skipped by the after-handler. Most methods handle errors the same way: they either
 * rethrow them as NTSException or raise them as a remote event and return false.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Microsoft.VisualBasic;
namespace SytaVan
{
	public class CLE15HHRI : CLE__BASE
	{ 
		//******************************************************************
		public CLD15HHRI oCldHhri ;
		/// <summary>
		/// Passed as the first argument of oCldHhri.InserDatiTTHH0; no code in this class assigns
		/// it, so callers set it beforehand.
		/// </summary>
		public int lIITTreim;
		/// <summary>
		/// These counts are fixed here (512 and zeros) and are only exposed through the read-only
		/// properties below.
		/// </summary>
		private int Moduli_P = 512;//Numero dei campi gestiti (Moduli o Sezioni)
		private int ModuliExt_P = 0;//Numero dei campi gestiti (Moduli o Sezioni)-extra per gli articoli.
		private int ModuliSup_P = 0;//Numero dei supporti gestiti
		private int ModuliSupExt_P = 0;//Numero dei supporti gestiti-extra per gli articoli
		private int ModuliPtn_P = 0;//Numero dei campi persone gestiti
		private int ModuliPtnExt_P = 0;//Numero dei campi persone gestiti-extra per gli articoli
		//******************************************************************
		public int Moduli
		{
			get{return this.Moduli_P;}
		}
		//******************************************************************
		public int ModuliExt
		{
			get{return this.ModuliExt_P;}
		}
		//******************************************************************
		public int ModuliSup
		{
			get{return this.ModuliSup_P;}
		}
		//******************************************************************
		public int ModuliSupExt
		{
			get{return this.ModuliSupExt_P;}
		}
		//******************************************************************
		public int ModuliPtn
		{
			get{return this.ModuliPtn_P;}
		}
		//******************************************************************
		public int ModuliPtnExt
		{
			get{return this.ModuliPtnExt_P;}
		}
		//******************************************************************
		public override bool Init(ref SytaVan.CLE__APP App, ref  INT__SCRIPT oScriptEngine, ref object oCleLbmenu, string strTabella, bool bRemoting, string strRemoteServer, string strRemotePort)
		{
			//----------
			if(strNomeDal == "BD__BASE") strNomeDal = "BD15HHRI";
			// The data-access name is swapped before base.Init so the base sees the specific name;
			// the cast on the next line needs ocldBase to be a CLD15HHRI once base.Init has run,
			// or it throws InvalidCastException.
			base.Init(ref App, ref  oScriptEngine, ref  oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort);
			oCldHhri = (CLD15HHRI) ocldBase;
			// oApp is passed after base.Init, which the data layer then uses for its own setup.
			oCldHhri.Init(oApp);
			return true;
		}
		//******************************************************************
		public override bool Apri(string strDitta, ref System.Data.DataSet ds)
		{
			bool result = false;
			try
			{
				strDittaCorrente = strDitta;
				//----------
				dsShared.Tables[strNomeTabella].ColumnChanging += new System.Data.DataColumnChangeEventHandler(this.BeforeColUpdate);
				dsShared.Tables[strNomeTabella].ColumnChanged += new System.Data.DataColumnChangeEventHandler(this.AfterColUpdate);
				//----------
				this.bHasChanges = false;
				//----------
				result = true;
			}
			catch(Exception ex)
			{
				NTSEventArgs e = null;
				object oThis = this;
				// GestErrorCallThrow picks the error mode: rethrow as NTSException, or raise the
				// formatted error as a remote event and fall through to return false.
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				}
				else
				{
					// Also write the event
					e = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					ThrowRemoteEvent(ref e);
				}
			}
			return result;
		}
		//******************************************************************
		public virtual bool SbloccaMovimenti(string strDitta, System.DateTime DataSblocco)
		{
			bool result = false;
			try
			{
				// The data layer's boolean result is returned unchanged; only an exception turns
				// it into false.
				result = oCldHhri.SbloccaMovimenti(strDitta, DataSblocco);
			}
			catch(Exception ex)
			{
				NTSEventArgs e = null;
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				}
				else
				{
					// Also write the event
					e = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					ThrowRemoteEvent(ref e);
					result = false;
				}
			}
			return result;
		}//******************************************************************
		public override void AfterColUpdate(object sender, System.Data.DataColumnChangeEventArgs e)
		{
			NTSEventArgs oArgs;
			try
			{
				//Evita che dopo la editcell di una cella con un ctrl a combo non svuoti il suo campo descrittivo.
				if (this.strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper() + ";") > -1)
				{
					this.strPrevCelValue = this.strPrevCelValue.Remove(this.strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper() + ";"), e.Column.ColumnName.ToUpper().Length + 1);
					return;
				}
				//----------
				bHasChanges = true;//occorre anche quando il gestore non riesce a mettere in modifica la query
				//----------
				oArgs = new NTSEventArgs("GRIAGG", e.Column.Table.TableName + "§" + e.Column.ColumnName);
				ThrowRemoteEvent(ref oArgs);
				//----------
				e.Row.EndEdit();
				//----------
				e.Row.EndEdit();
			}
			catch(Exception ex)
			{
				NTSEventArgs args = null;
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				}
				else
				{
					// Also write the event
					args = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					ThrowRemoteEvent(ref args);
				}
			}
		}
		//******************************************************************
		public override void BeforeColUpdate(object sender, System.Data.DataColumnChangeEventArgs e)
		{
			string strMessaggio = "";
			string strMethodName;
			System.Reflection.MethodInfo oMethodInfo;
			try
			{
				//evita che un cambio di valore nello stesso contenuto, inneschi una catena di eventi.
				//Il problema è che il livello dell'evento che partirà con il metodo.invoke riprenderà
				//il giro degli eventi di editazione, portando questo evento, ad un comportamento
				//imprevedibile.
				if (CLN__STD.ValoriUguali(e.ProposedValue.ToString(), e.Row[e.Column.ColumnName].ToString()))
				{
					this.strPrevCelValue += e.Column.ColumnName.ToUpper() + ";";
					return ;
				}
				//----------
				if (CLN__STD.CheckCellaShort(ref e, ref  strMessaggio) == false)
				{
					object oThis = this;
					throw new NTSException(oApp.Tr(ref oThis, 128067822802778673L, strMessaggio));
				}
				//----------
				strMethodName = "BeforeColUpdate_" + e.Column.ColumnName.ToLower();
				oMethodInfo = this.GetType().GetMethod(strMethodName);
				//Vediamo se nella classe esiste un controllo specifico
				if (oMethodInfo != null)
				{
					oMethodInfo.Invoke(this, new object[]{sender, e});
				}
			}
			catch(Exception ex)
			{
				NTSEventArgs args = null;
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				}
				else
				{
					// Also write the event
					args = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					ThrowRemoteEvent(ref args);
				}
			}
		}
		//******************************************************************
		public virtual void ResetTable(string NomeTabella, string sTTID, int lIITTid)
		{
			try
			{
				oCldHhri.ResetTable(NomeTabella,sTTID,lIITTid);
			}
			catch (Exception ex)
			{
				object oThis = this;
				// Unlike the other methods, this one always rethrows. The context passed to
				// GestError is the delete text rebuilt from the arguments, for example
				// ResetTable("T","ID",5) gives "DELETE FROM T where ID=5".
				throw new NTSException(CLN__STD.GestError(ex, ref oThis, "DELETE FROM " + NomeTabella + " where " + sTTID + "=" + Convert.ToString(lIITTid), oApp.InfoError, "", false));
			}
		}
		//******************************************************************
		public virtual bool InserDatiTTHH0(string TipoStampa, string datini, string datfin)
		{
			bool result = false;
			try
			{
				// Defaults to "N"; only the exact value "S" turns on SommaGiac later on.
				string SommaDamigiane = oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_SOMMADAMIGIANE", " ", " ", "N");
				string TipoDocAbb = "";

				///Lettura parametri formati di stampa da DB
				///Formato1
				oCldHhri.C1 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato1", " ", " ", "0"));
				if (oCldHhri.C1 == 0) oCldHhri.C1 = (decimal)0.375;
				///Formato2
				oCldHhri.C2 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato2", " ", " ", "0"));
				if (oCldHhri.C2 == 0) oCldHhri.C2 = (decimal)0.5;
				///Formato3
				oCldHhri.C3 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato3", " ", " ", "0"));
				if (oCldHhri.C3 == 0) oCldHhri.C3 = (decimal)0.75;
				///Formato4
				oCldHhri.C4 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato4", " ", " ", "0"));
				if (oCldHhri.C4 == 0) oCldHhri.C4 = (decimal)1;
				///Formato5
				oCldHhri.C5 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato5", " ", " ", "0"));
				if (oCldHhri.C5 == 0) oCldHhri.C5 = (decimal)1.5;
				///Formato6
				oCldHhri.C6 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato6", " ", " ", "0"));
				if (oCldHhri.C6 == 0) oCldHhri.C6 = (decimal)2;
				///Formato7
				oCldHhri.C7 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato7", " ", " ", "0"));
				// From C7 on, the built-in defaults jump from 2 to whole values 23, 28, 34 and 54.
				if (oCldHhri.C7 == 0)oCldHhri.C7 = (decimal)23;
				///Formato8
				oCldHhri.C8 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato8", " ", " ", "0"));
				if (oCldHhri.C8 == 0)oCldHhri.C8 = (decimal)28;
				///Formato9
				oCldHhri.C9 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato9", " ", " ", "0"));
				if (oCldHhri.C9 == 0)oCldHhri.C9 = (decimal)34;
				///Formato10
				oCldHhri.C10 = CLN__STD.NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato10", " ", " ", "0"));
				if (oCldHhri.C10 == 0)oCldHhri.C10 = (decimal)54;

				//Tipo doc abbinato da valore in DB
				TipoDocAbb = CLN__STD.NTSCStr(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_TipoBollaFattura", " ", " ", "40"));
				if (TipoDocAbb == "0")TipoDocAbb = "40";
				bool SommaGiac = SommaDamigiane == "S";
				
				//----------
				oCldHhri.InserDatiTTHH0(lIITTreim, strDittaCorrente, TipoStampa, TipoDocAbb, datini, datfin,SommaGiac);
				//----------
				result = true;
			}
			catch(Exception ex)
			{
				NTSEventArgs e = null;
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				}
				else
				{
					// Also write the event
					e = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					ThrowRemoteEvent(ref e);
					result = false;
				}
			}
			return result;
		}		
	}//******************************************************************
	}//******************************************************************

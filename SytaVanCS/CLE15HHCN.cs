/*
 * Business logic for the "tabhhcn" table, working on one DataSet that is shared between the data
 * layer and this object. Init must run first: it picks the data-access class name, runs the base
 * initialisation and keeps a typed reference to the data object. Apri then loads the data, sets
 * column defaults, stores the DataSet and hooks its column-change events. Edits go through
 * BeforeColUpdate and AfterColUpdate, which call public per-column handlers found by reflection;
 * Salva validates through TestPreSalva (unless deleting) and writes the table back. bHasChanges
 * tracks unsaved edits, and most methods either rethrow errors as NTSException or raise them as
 * remote events, depending on CLN__STD.GestErrorCallThrow.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Reflection;
using System.Runtime.CompilerServices;

namespace SytaVan
{
	public class CLE15HHCN : CLE__BASE
	{
		//Internal variables definition
		//-----------------------------
		public CLD15HHCN oCldHhcn;

		private int Moduli_P;

		private int ModuliExt_P;

		private int ModuliSup_P;

		private int ModuliSupExt_P;

		private int ModuliPtn_P;

		private int ModuliPtnExt_P;

		//Properties routine for class
		//-------------------------------			
		//Initialize
		public CLE15HHCN() : base()
		{
			// Moduli is 548 and ModuliExt is 4096; the other four are zero. The properties have
			// only getters, so these values stay fixed for the life of the object.
			this.Moduli_P = 548;
			this.ModuliExt_P = 4096;
			this.ModuliSup_P = 0;
			this.ModuliSupExt_P = 0;
			this.ModuliPtn_P = 0;
			this.ModuliPtnExt_P = 0;
		}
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
		//Class Methods 
		//--------------------
		public override bool Init(ref CLE__APP App, ref INT__SCRIPT oScriptEngine, ref object oCleLbmenu, string strTabella, bool bRemoting, string strRemoteServer, string strRemotePort)
		{
      // Only the default name is replaced, so a data-layer name already set by a caller or
      // subclass is kept; it is set before base.Init so it is in place when the base
      // initialisation runs.
      if (strNomeDal == "BD__BASE") strNomeDal = "BD15HHCN";
			base.Init(ref App, ref oScriptEngine, ref oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort);
			// The cast throws InvalidCastException if the base data object is not a CLD15HHCN.
			this.oCldHhcn = (CLD15HHCN) this.ocldBase;
			this.oCldHhcn.Init(this.oApp);
			return true;
		}
		//Routine Apri
		public override bool Apri(string strDitta, ref DataSet ds)
		{
			bool Apri = false;
			//Imposta ditta corrente in proprieta' della classe
			try
			{
				this.strDittaCorrente = strDitta;
				// If GetData fails, the method returns false before the defaults are set or the
				// column events are hooked.
				Apri = this.oCldHhcn.GetData(strDitta, ref ds);
				if (!Apri)
				{
					return false;
				}
				this.oCldHhcn.SetTableDefaultValueFromDB(this.strNomeTabella, ref ds);
				// SetDefaultValue needs strDittaCorrente, which is assigned above, to fill the
				// codditt default.
				this.SetDefaultValue(ref ds);
				this.dsShared = ds;
				this.dsShared.Tables[this.strNomeTabella].ColumnChanging += this.BeforeColUpdate;
				this.dsShared.Tables[this.strNomeTabella].ColumnChanged += this.AfterColUpdate;
				//Imposta visibilità Actlog
				this.strActLog = this.oCldHhcn.GetSettingBus("BSMGHHCN", "OPZIONI", ".", "ScriviActlog", "0", " ", " ");
				// A blank setting means no explicit choice, so the application-level flag decides
				// whether logging is on.
				if (this.strActLog == " " && this.oApp.ScriviActlogD)
				{
					this.strActLog = "-1";
				}
				if (this.strActLog == "-1")
				{
					this.strActLogProg = "BSMGHHCN";
					this.strActLogNomOggLog = this.strNomeTabella;
					object oThisTr = this;
					this.strActLogDesLog = this.oApp.Tr(ref oThisTr, 128085961314492172, "Contenitori");
				}
				// Loading and applying defaults are not user edits, so the object starts with no
				// pending changes.
				this.bHasChanges = false;
				Apri = true;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
			return Apri;
		}
		//Routine Nuovo
		public override void Nuovo()
		{
			try
			{
				// The new row takes its column defaults, for example tb_deshhcn " " and codditt
				// set to the current company code. Adding a row does not fire ColumnChanging, so
				// the dirty flag is set explicitly.
				this.dsShared.Tables[this.strNomeTabella].Rows.Add(this.dsShared.Tables[this.strNomeTabella].NewRow());
				this.bHasChanges = true;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
		}
		//Routine Ripristina
		public override bool Ripristina(int nRow, string strFilter)
		{
			bool Ripristina = false;
			try
			{
				// nRow indexes the rows returned by the filter, not the whole table. RejectChanges
				// on a newly added row removes it from the table.
				this.dsShared.Tables[this.strNomeTabella].Select(strFilter)[nRow].RejectChanges();
				this.bHasChanges = false;
				Ripristina = true;
			}
			catch (Exception Err)
			{
				// A bad filter or an out-of-range index is swallowed here, so the caller only sees
				// a false result.
				ProjectData.SetProjectError(Err);

				ProjectData.ClearProjectError();
			}
			return Ripristina;
		}
		//Routine Salva
		public override bool Salva(bool bDelete)
		{
			bool Salva = false;
			try
			{
				// Deletions skip validation; any other save stops if TestPreSalva rejects a row.
				if (!bDelete && ! this.TestPreSalva())
					return false;
				DataTable dtTabella = this.dsShared.Tables[this.strNomeTabella];
				// The whole table is passed with the log program, object and description worked
				// out in Apri and SetDefaultValue.
				Salva = this.oCldHhcn.ScriviTabellaSemplice(this.strDittaCorrente, this.strNomeTabella, ref dtTabella, this.strActLogProg, this.strActLogNomOggLog, this.strActLogDesLog);
				if (Salva)
				{
					this.bHasChanges = false;
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
			return Salva;
		}

		public override void SetDefaultValue(ref DataSet ds)
		{
			try
			{
				// ocldBase is the same object as oCldHhcn after Init.
				this.strActLog = this.ocldBase.GetSettingBus("BS15HHCN", "OPZIONI", ".", "ScriviActlog", "0", " ", " ");
				if (this.strActLog == " " && this.oApp.ScriviActlogD)
				{
					this.strActLog = "-1";
				}
				this.strActLogProg = "BS15HHCN";
				this.strActLogNomOggLog = "tabhhcn";
				object oThisTr = this;
				this.strActLogDesLog = this.oApp.Tr(ref oThisTr, 128058229647869782, "dati relativi ai contenitori");
				// These defaults apply to rows created later by Nuovo.
				ds.Tables["tabhhcn"].Columns["tb_deshhcn"].DefaultValue = " ";
				ds.Tables["tabhhcn"].Columns["codditt"].DefaultValue = this.strDittaCorrente;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
		}

		public override bool TestPreSalva()
		{
			DataRow[] dr = null;
			int i = 0;
			try
			{
				//test se inserito un valore valido in tb_codhhcn
				dr = this.dsShared.Tables["tabhhcn"].Select(null, null, DataViewRowState.ModifiedCurrent | DataViewRowState.Added);
				int loopTo = dr.Length - 1;
				for (i = 0; i <= loopTo; i++)
				{
					// Only a value whose text is exactly "0" fails; a null cell gives "" and
					// passes. The loop stops at the first failing row.
					if (dr[i]["tb_codhhcn"].ToString() == "0")
					{
						object oThisTr = this;
						NTSEventArgs evtMsg = new NTSEventArgs("", this.oApp.Tr(ref oThisTr, 127791222087187548, "Inserire un codice contenitore compreso tra 1 e 9999"));
						this.ThrowRemoteEvent(ref evtMsg);
						return false;
					}
					if (dr[i]["tb_pezzi"].ToString() == "0")
					{
						object oThisTr = this;
						NTSEventArgs evtMsg = new NTSEventArgs("", this.oApp.Tr(ref oThisTr, 127791222087187548, "Inserire un numero pezzi compreso tra 1 e 9999"));
						this.ThrowRemoteEvent(ref evtMsg);
						return false;
					}
				}
				return true;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
					// In non-throwing mode an unexpected error counts as a failed validation, so
					// Salva does not write.
					return false;
				}
			}
		}
		public override void BeforeColUpdate(object sender, DataColumnChangeEventArgs e)
		{
			string strMsgErr = "";
			MethodInfo xMethod = default(MethodInfo);
			string strMethodName = "";
			try
			{
				// When the cell check fails, the exception is caught below and goes through the
				// usual error handling.
				if (!CLN__STD.CheckCellaShort(ref e, ref strMsgErr))
				{
					throw new NTSException(strMsgErr); // si interrompe; non potrei scrivere oltre
				}
				//Aggiorna col metodo specifico se presente
				strMethodName = "BeforeColUpdate_" + e.Column.ColumnName.ToLower();
				xMethod = this.GetType().GetMethod(strMethodName);
				if (xMethod != null)
				{
					// Exceptions thrown inside the handler arrive wrapped in
					// TargetInvocationException and go to the catch below.
					xMethod.Invoke(this, new object[] { RuntimeHelpers.GetObjectValue(sender), e });
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
		}
		public virtual void BeforeColUpdate_tb_codhhcn(object sender, DataColumnChangeEventArgs e)
		{
			DataRow[] dr = null;
			string strMsgErr = "";
			try
			{
				// The filter is built from the proposed value's text; for example, 12 gives
				// "tb_codhhcn = 12". Every current row, including unsaved added rows, is searched.
				dr = this.dsShared.Tables["tabhhcn"].Select("tb_codhhcn = " + e.ProposedValue.ToString(), null, DataViewRowState.CurrentRows);
				if (dr.Length > 0)
				{
					// Putting the row's current value back as the proposed value cancels the edit
					// without throwing.
					e.ProposedValue = RuntimeHelpers.GetObjectValue(e.Row[e.Column.ColumnName]);
					object oThisTr = this;
					NTSEventArgs evtMsg = new NTSEventArgs("", this.oApp.Tr(ref oThisTr, 127791222086718777, "Il codice confezione inserito è già stato utilizzato. Inserire un codice non utilizzato"));
					this.ThrowRemoteEvent(ref evtMsg);
					return;
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
		}
		public override void AfterColUpdate(object sender, DataColumnChangeEventArgs e)
		{
			MethodInfo xMethod = default(MethodInfo);
			string strMethodName = "";
			try
			{
				// Every completed column change marks the object dirty, including values written
				// by handlers such as xx_codart.
				this.bHasChanges = true;

				//Aggiorna col metodo specifico se presente
				strMethodName = "AfterColUpdate_" + e.Column.ColumnName.ToLower(); //Astraggo il nome in formato Module con standard method
				xMethod = this.GetType().GetMethod(strMethodName);
				if (xMethod != null)
				{
					xMethod.Invoke(this, new object[] { RuntimeHelpers.GetObjectValue(sender), e });
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
		}
        /// <summary>
        /// Rows show an article description in xx_codart; writing it from inside this handler fires
        /// the column events again for that column.
        /// </summary>
        public virtual void BeforeColUpdate_tb_codart(object sender, DataColumnChangeEventArgs e)
		{
			string strDescrizione = "";
			DataTable dttTmp = null;
			try
			{
				// An empty code is allowed; it is stored as "" and the description is cleared.
				if (CLN__STD.NTSCStr(e.ProposedValue) == "")
				{
					e.ProposedValue = "";
					e.Row["xx_codart"] = "";
					return;
				}
				else
				{
					// Codes are compared and stored in upper case.
					e.ProposedValue = Strings.UCase(CLN__STD.NTSCStr(e.ProposedValue));
					// ValCodiceDb looks up the code in ARTICO for the current company and fills
					// strDescrizione when it is found.
					if (this.oCldHhcn.ValCodiceDb(e.ProposedValue.ToString(), this.strDittaCorrente, "ARTICO", "S", ref strDescrizione, ref dttTmp, "", "", "") == false)
					{
						// An unknown article brings back the previous code, and the message is
						// raised as a remote event instead of an exception.
						e.ProposedValue = RuntimeHelpers.GetObjectValue(e.Row[e.Column.ColumnName]);
						//remoting
						NTSEventArgs evtMsg = new NTSEventArgs("", "Articolo inesistente.");
						this.ThrowRemoteEvent(ref evtMsg);
						return;
					}
					e.Row["xx_codart"] = strDescrizione;
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				//***** Giro di prova x ritornare la Exception al chiamante
				if (CLN__STD.GestErrorCallThrow())
				{
					throw new NTSException(CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
				}
				else
				{
					NTSEventArgs evtErr = new NTSEventArgs("", CLN__STD.GestError(Err, ref oThis, "", this.oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evtErr);
					ProjectData.ClearProjectError();
				}
			}
		}
	}
}

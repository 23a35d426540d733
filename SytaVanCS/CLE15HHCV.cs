/*
 * Holds the rules for editing and saving the rows of the "tabhhcv" table in the shared DataSet.
 * SetDefaultValue reads the activity-log setting and gives new rows their column defaults. Column
 * edits come through BeforeColUpdate and AfterColUpdate, which find per-column handlers by name
 * through reflection; BeforeColUpdate_tb_codhhcv rejects codes already present in the table.
 * TestPreSalva checks added and modified rows before a save. Every method sends its errors through
 * the same CLN__STD handling, which either throws an NTSException or raises a remote event.
 */
using System;
using System.Data;
using System.Reflection;
using Microsoft.VisualBasic.CompilerServices;

namespace SytaVan
{
	public class CLE15HHCV : CLE__BASE
	{
		
		public CLE15HHCV()
		{
		    // These values are set only here and are exposed through read-only getters, so nothing
		    // in this class changes them later.
		    Moduli_P = 548;
		    ModuliExt_P = 4096;
		    ModuliSup_P = 0;
		    ModuliSupExt_P = 0;
		    ModuliPtn_P = 0;
		    ModuliPtnExt_P = 0;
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
				return Moduli_P;
			}
		}
		
		public int ModuliExt
		{
			get
			{
				return ModuliExt_P;
			}
		}
		
		public int ModuliSup
		{
			get
			{
				return ModuliSup_P;
			}
		}
		
		public int ModuliSupExt
		{
			get
			{
				return ModuliSupExt_P;
			}
		}
		
		public int ModuliPtn
		{
			get
			{
				return ModuliPtn_P;
			}
		}
		
		public int ModuliPtnExt
		{
			get
			{
				return ModuliPtnExt_P;
			}
		}
		
		public override void SetDefaultValue(ref System.Data.DataSet ds)
		{
			try {
				// The setting defaults to "0"; a blank result combined with oApp.ScriviActlogD
				// turns logging on as "-1". The non-short-circuit & evaluates both operands.
				strActLog = ocldBase.GetSettingBus("BS15HHCV", "OPZIONI", ".", "ScriviActlog", "0", " ", " ");
				if (strActLog == " " & oApp.ScriviActlogD) strActLog = "-1";
				strActLogProg = "BS15HHCV";
				strActLogNomOggLog = "tabhhcv";
				strActLogDesLog = "dati relativi ai colori";
				// New rows get a single-space description and the current strDittaCorrente value
				// in codditt.
				ds.Tables["tabhhcv"].Columns["tb_deshhcv"].DefaultValue = " ";
				ds.Tables["tabhhcv"].Columns["codditt"].DefaultValue = strDittaCorrente;
			} catch (Exception ex) {
				// GestErrorCallThrow decides between rethrowing as NTSException and reporting
				// through a remote event. ClearProjectError runs only on the event path.
				ProjectData.SetProjectError(ex);
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow()) {
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				} else {
					NTSEventArgs evt = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evt);
				}
				ProjectData.ClearProjectError();
			}
		}
		
		public override bool TestPreSalva()
		{
			try {
				// Only added and modified rows are checked, so unchanged and deleted rows never
				// block a save.
				System.Data.DataRow[] dRighe = this.dsShared.Tables["tabhhcv"].Select(null, null, System.Data.DataViewRowState.Added | System.Data.DataViewRowState.ModifiedCurrent);
				int i = 0;
				for (i = 0; i <= dRighe.Length - 1; i++) {
					// The first row whose code reads "0" stops the loop, reports the message and
					// returns false.
					if (dRighe[i]["tb_codhhcv"].ToString() == "0") {
						NTSEventArgs evtCod = new NTSEventArgs("", "Inserire un codice colore compreso tra 1 e 9999");
						this.ThrowRemoteEvent(ref evtCod);
						return false;
					}
				}
				return true;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow()) {
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				} else {
					NTSEventArgs evt = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evt);
				}
				ProjectData.ClearProjectError();
				// After a reported error the check fails, so the save does not go ahead.
				return false;
			}
		}
		
		public override void BeforeColUpdate(object sender, System.Data.DataColumnChangeEventArgs e)
		{
			string strErr = "";
			
			try {
				// The CheckCellaShort failure is thrown here so that the catch below reports it
				// like any other error.
				if (CLN__STD.CheckCellaShort(ref e, ref strErr) == false) {
					throw new NTSException(strErr);
				}
				
				// The column name is lowercased, so editing "tb_codhhcv" calls the public method
				// BeforeColUpdate_tb_codhhcv. Columns without a matching public method are
				// skipped.
				string str = "BeforeColUpdate_" + e.Column.ColumnName.ToLower();
				MethodInfo m = this.GetType().GetMethod(str);
				if (!(m == null)) {
					m.Invoke(this, new object[] {
						sender,
						e
					});
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow()) {
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				} else {
					NTSEventArgs evt = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evt);
				}
				ProjectData.ClearProjectError();
			}
		}
		
		public override void AfterColUpdate(object sender, System.Data.DataColumnChangeEventArgs e)
		{
			try {
				// This uses the same name-based dispatch as BeforeColUpdate, with the
				// "AfterColUpdate_" prefix.
				string str = "AfterColUpdate_" + e.Column.ColumnName.ToLower();
				MethodInfo m = this.GetType().GetMethod(str);
				if (!(m == null)) {
					m.Invoke(this, new object[] {
						sender,
						e
					});
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow()) {
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				} else {
					NTSEventArgs evt = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evt);
				}
				ProjectData.ClearProjectError();
			}
		}
		
		public virtual void BeforeColUpdate_tb_codhhcv(object sender, System.Data.DataColumnChangeEventArgs e)
		{
			System.Data.DataRow[] dRigTest;
			string strErr = "";
			
			try {
				// The filter is built from the proposed value; for example, 12 produces
				// "tb_codhhcv = 12", matched against current rows.
				dRigTest = this.dsShared.Tables["tabhhcv"].Select("tb_codhhcv = " + e.ProposedValue.ToString(), null, System.Data.DataViewRowState.CurrentRows);
				if (dRigTest.Length > 0) {
					// The proposed value is replaced with the row's existing value, so the
					// duplicate is silently undone rather than thrown.
					e.ProposedValue = e.Row[e.Column.ColumnName];
					NTSEventArgs evtCod = new NTSEventArgs("", "Il codice colore inserito è già stato utilizzato. Inserire un codice non utilizzato");
					this.ThrowRemoteEvent(ref evtCod);
					return;
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow()) {
					throw new NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
				} else {
					NTSEventArgs evt = new NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					this.ThrowRemoteEvent(ref evt);
				}
				ProjectData.ClearProjectError();
			}
		}
		
	}
	
}

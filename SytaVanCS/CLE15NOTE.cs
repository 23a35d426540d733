/*
 * Business logic for the HHNOTEC table, whose rows carry an account (tb_conto), a description, a
 * date and a text. Init replaces the default data-access name with BD15NOTE and casts the base
 * data object to CLD15NOTE, so Init must run before Apri or any validation. Apri loads rows
 * filtered by date range and, optionally, by account into the shared DataSet. It then hooks
 * ColumnChanging and ColumnChanged to BeforeColUpdate and AfterColUpdate, which look up per-column
 * methods by reflection and share strPrevCelValue to ignore unchanged values. Errors go through
 * CLN__STD.GestError and are either rethrown or raised as remote events.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using SytaVan;

namespace SytaVan
{
	public class CLE15NOTE : SytaVan.CLE__BASE
	{

        // ***************************************************************
        // Cle di Aggancio al Database
        // ***************************************************************
        public CLD15NOTE ocldTabe;
		/// <summary>
		/// Account filter used by Apri: 0 loads every account, and any other value adds "tb_conto =
		/// Conto" to the filter.
		/// </summary>
		public int Conto;
		/// <summary>
		/// DaData and AData are the inclusive bounds of a SQL BETWEEN on tb_datanota. With the
		/// constructor defaults, only rows dated today are loaded.
		/// </summary>
		public DateTime DaData;
		public DateTime AData;


        /// <summary>
        /// These values are returned unchanged by the read-only Moduli properties below. Nothing in
        /// this class writes them after initialisation.
        /// </summary>
        private int Moduli_P = 1073742335;
        private int ModuliExt_P = 1073741823;
        private int ModuliSup_P = 0;
        private int ModuliSupExt_P = 0;
        private int ModuliPtn_P = 0;
        private int ModuliPtnExt_P = 0;

        // ***************************************************************
        // Costruttore della Cle (Factory)
        // ***************************************************************
        public CLE15NOTE() : base()
		{

            Conto = 0;
			DaData = DateTime.Today;
			AData = DateTime.Today;

		}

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

        // ***************************************************************
        // Sub InitClass
        // Chiamata dal Menu
        //
        // ***************************************************************
        public override bool Init(ref SytaVan.CLE__APP App, ref SytaVan.INT__SCRIPT oScriptEngine, ref object oCleLbmenu, string strTabella, bool bRemoting, string strRemoteServer, string strRemotePort)
		{
			
			// The name is replaced only while it still holds the base default, so a different name
			// already set is kept. The swap is done before base.Init is called.
			if (strNomeDal == "BD__BASE")
				strNomeDal = "BD15NOTE";
			base.Init(ref App, ref oScriptEngine, ref oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort);

			// If ocldBase is not a CLD15NOTE, this cast throws InvalidCastException, and Init has
			// no handler around it.
			ocldTabe = (CLD15NOTE) ocldBase;

			ocldTabe.Init(oApp);


            LeggiRegistro();

            return true;
		}
		/// <summary>
		/// Virtual hook called at the end of Init. An exception inside it is handled by the same
		/// GestError pattern as the other methods.
		/// </summary>
		public virtual void LeggiRegistro()
		{
			try
			{
			}
			catch ( Exception ex )
			{
				object oThis = this;
				// GestErrorCallThrow decides the error path. If it is true, the formatted error
				// leaves as an NTSException. Otherwise it goes to listeners via ThrowRemoteEvent
				// with an empty event name, and the method returns normally.
				if (CLN__STD.GestErrorCallThrow())
					throw new SytaVan.NTSException(CLN__STD.GestError( ex, ref oThis, "", oApp.InfoError, "", false));
				else
				{
					SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
					ThrowRemoteEvent(ref oArgs);
				}
			}
		} //LeggiRegistro

        public override void SetDefaultValue(ref DataSet ds)
        {
            //settiamo il default value delle colonne

            try
            {
                // A new row starts with account "0", which TestPreSalva rejects, so the user must
                // set a real account before saving. codditt takes strDittaCorrente, which Apri
                // assigns before calling this method.
                ds.Tables["HHNOTEC"].Columns["tb_conto"].DefaultValue = "0";
                ds.Tables["HHNOTEC"].Columns["tb_desconto"].DefaultValue = "";
                ds.Tables["HHNOTEC"].Columns["tb_datanota"].DefaultValue = DateTime.Today;
                ds.Tables["HHNOTEC"].Columns["tb_testo"].DefaultValue = "";
                ds.Tables["HHNOTEC"].Columns["codditt"].DefaultValue = strDittaCorrente;
            }
            catch (Exception ex)
            {
                object oThis = this;
                if (CLN__STD.GestErrorCallThrow())
                    throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                else
                {
                    SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                    ThrowRemoteEvent(ref oArgs);
                }
            }

        } //Sub SetDefaultValue

        // ***************************************************************
        // Apertura del Database in Ditta
        //
        // ***************************************************************

        public override bool Apri(string strDitta, ref DataSet ds)
        {
			bool functionReturnValue=false;
            bool bOkRead = false;
            try
            {
                strDittaCorrente = strDitta;

                // Example: with Conto = 125 the filter becomes "tb_conto = 125 AND tb_datanota
                // BETWEEN <from> AND <to>", with both dates formatted by CDataSQL.
                if (Conto == 0)
                    bOkRead = ocldTabe.LeggiTabellaSemplice(strDittaCorrente, strNomeTabella, ref ds, false, "tb_datanota BETWEEN " + CLN__STD.CDataSQL(DaData) + " AND " + CLN__STD.CDataSQL(AData));
                else
                    bOkRead = ocldTabe.LeggiTabellaSemplice(strDittaCorrente, strNomeTabella, ref ds, false, "tb_conto = " + Conto.ToString() + " AND tb_datanota BETWEEN " + CLN__STD.CDataSQL(DaData) + " AND " + CLN__STD.CDataSQL(AData));

                // On a failed read the method returns false before defaults, dsShared or the
                // column handlers are touched.
                if (!bOkRead)
                {
                    functionReturnValue = false;
                    return functionReturnValue;
                }
                // Database defaults are applied first, so SetDefaultValue then overrides the five
                // columns it names.
                ocldTabe.SetTableDefaultValueFromDB(strNomeTabella, ref ds);
                SetDefaultValue(ref ds);
                dsShared = ds;

                // Gestori Eventi Colonne
                dsShared.Tables[strNomeTabella].ColumnChanging += new DataColumnChangeEventHandler(BeforeColUpdate);
                // From here on, every cell edit in this table passes through BeforeColUpdate and
                // then AfterColUpdate.
                dsShared.Tables[strNomeTabella].ColumnChanged += new DataColumnChangeEventHandler(AfterColUpdate);
                // Loading and setting defaults do not count as user changes, so the flag is
                // cleared after the handlers are attached.
                bHasChanges = false;
                functionReturnValue = true;
            }
            catch (Exception ex)
            {
                object oThis = this;
                if (CLN__STD.GestErrorCallThrow())
                    throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                else
                {
                    SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                    ThrowRemoteEvent(ref oArgs);
                }
            }
			
            return functionReturnValue;
		}
		
		// ***************************************************************
		// Sub Before UPDATE SU COLONNA
		//
		// ***************************************************************
		
		public override void BeforeColUpdate(Object sender, DataColumnChangeEventArgs e)
		{
			string strError = "";

            try
			{
                // Controllo se il valore attuale è uguale a quello che sto cercando di settare
                // Il sistema salterà sia la BeforeColUpdate che la AfterColUpdate
                // perciò è necessario segnare il campo in strPrevCelValue per evitare
                // un resettaggio di bHasChanges nella AfterColUpdate
                if (CLN__STD.ValoriUguali(e.ProposedValue.ToString(), e.Row[e.Column.ColumnName].ToString()))
                {
                    // Example: proposing "5" to a tb_conto cell that already holds "5" appends
                    // "TB_CONTO;". AfterColUpdate later finds and removes this marker.
                    strPrevCelValue = strPrevCelValue + e.Column.ColumnName.ToUpper() + ";";
                    return;
                }

				// The NTSException is caught below. It stops the change only when
				// GestErrorCallThrow is true; otherwise the handler returns and the proposed value
				// is written.
				if (!CLN__STD.CheckCellaShort(ref e, ref strError))
					throw new SytaVan.NTSException(strError);
				
				// Example: an edit of tb_conto looks for BeforeColUpdate_tb_conto.
				// GetMethod(string) finds public methods only and matches case-sensitively, so
				// per-column handlers must be public and lower-case, and an overloaded name would
				// throw AmbiguousMatchException.
				string Methname = "BeforeColUpdate_" + e.Column.ColumnName.ToLower();
				MethodInfo Met = this.GetType().GetMethod(Methname);
				
				if (Met != null)
				{
				    // The same event args object is passed on, so a handler that changes
				    // e.ProposedValue changes the value that is written.
				    Met.Invoke(this, new object[] {RuntimeHelpers.GetObjectValue(sender), e});
				}
			}
			catch (Exception ex)
			{
				object oThis = this;
				if (CLN__STD.GestErrorCallThrow())
					throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis , "", oApp.InfoError, "", false));
				else
				{
					SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis , "", oApp.InfoError, "", false));
					ThrowRemoteEvent(ref oArgs);
				}
			}
		} //BeforeColUpdate
		
		
		/// <summary>
		/// Checks the proposed account against ANAGRAC through ValCodiceDb. On success, it copies
		/// the description found into tb_desconto.
		/// </summary>
		public virtual void BeforeColUpdate_tb_conto(System.Object sender, System.Data.DataColumnChangeEventArgs e)
		{
			bool functionReturnValue=false;
			functionReturnValue = false;
			string OutRicC = "";
			System.Data.DataTable OldValTab = null;
			object oThis = this;
			
			try
			{
				functionReturnValue = ocldTabe.ValCodiceDb(e.ProposedValue.ToString(), strDittaCorrente, "ANAGRAC", "N", ref OutRicC, ref OldValTab, e.Row["tb_conto"].ToString(), "", "");
				
				if (!functionReturnValue)
				{
					// The account is rejected by putting the current cell value back as the
					// proposed value, so the old account stays. The message goes out as a remote
					// event, not an exception.
					e.ProposedValue = RuntimeHelpers.GetObjectValue(e.Row[e.Column.ColumnName]);
					SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", oApp.Tr(ref oThis, 128182575973437510, "Conto inesistente."));
					ThrowRemoteEvent(ref oArgs);
					return;
				}
				
				// Setting tb_desconto from inside the tb_conto change raises the column events for
				// tb_desconto, so that value also passes through BeforeColUpdate and
				// AfterColUpdate.
				e.Row["tb_desconto"] = OutRicC;
			}
            catch (Exception ex)
            {
                if (CLN__STD.GestErrorCallThrow())
                    throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                else
                {
                    SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                    ThrowRemoteEvent(ref oArgs);
                }
            }
			
		}
		
		
		/// <summary>
		/// Validates an account code entered outside the grid. A code of 0 is accepted with an
		/// empty description. Otherwise strDescr is filled from ANAGRAC, or strErr is set and false
		/// is returned. An exception also yields false when it is not rethrown.
		/// </summary>
		public virtual bool edConto_Validated(int nCod, ref string strDescr, ref string strErr)
		{
			bool functionReturnValue = false;
			System.Data.DataTable OldTab = null;
			object oThis = this;
			
			try
			{
				if (nCod == 0)
				{
					strDescr = "";
					functionReturnValue = true;
				}
				else
				{
					if (!ocldTabe.ValCodiceDb(nCod.ToString(), strDittaCorrente, "ANAGRAC", "N", ref strDescr, ref OldTab, "", "", ""))
					{
						strErr = oApp.Tr(ref oThis, 128846877415419048, "Conto inesistente");
						functionReturnValue = false;
					}
					else
					{
						functionReturnValue = true;
					}
				}
			}
            catch (Exception ex)
            {
                if (CLN__STD.GestErrorCallThrow())
                    throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                else
                {
                    SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                    ThrowRemoteEvent(ref oArgs);
                }
                functionReturnValue = false;
            }
			
			return functionReturnValue;
		}
		
		// ***************************************************************
		// Sub AFTER UPDATE
		//
		// ***************************************************************
		
		public override void AfterColUpdate(Object sender, DataColumnChangeEventArgs e)
		{
			try
			{
                // Nel caso che il cambio celle è dovuto alla rilettura dei campi dopo
                // un AGGIORNAMENTO da PARTE DELLO SCRIPT,
                // NON bisogna fare nessun tipo di operazione e resettare il marker di
                // campo cambiato
                if (strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper() + ";") > -1)
                {
                    strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper() + ";"),e.Column.ColumnName.ToUpper().Length + 1);
                    return;
                }

                // Only a real change sets bHasChanges. The GRIAGG event tells listeners which
                // table and column changed, in the form "table§column".
                bHasChanges = true;
			
				SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("GRIAGG", e.Column.Table.TableName + "§" + e.Column.ColumnName);
				ThrowRemoteEvent(ref oArgs);
			
				// EndEdit commits the row's pending edit before any per-column After handler runs.
				e.Row.EndEdit();
                e.Row.EndEdit();
				
				// Same lookup as in BeforeColUpdate, using the AfterColUpdate_ prefix. This class
				// defines no such method, so a handler here comes only from a subclass.
				string Methname = "AfterColUpdate_" + e.Column.ColumnName.ToLower();
				MethodInfo Met = this.GetType().GetMethod(Methname);
				
				if (Met != null)
				{
				    Met.Invoke(this, new object[] {RuntimeHelpers.GetObjectValue(sender), e});
				}
				
			}
            catch (Exception ex)
            {
                object oThis = this;
                if (CLN__STD.GestErrorCallThrow())
                    throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                else
                {
                    SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                    ThrowRemoteEvent(ref oArgs);
                }
            }
			
		} //AfterColUpdate
		
		// ***************************************************************
		// Test su PreSalva
		// Chiamata da BEFOREUPDATE di BD
		// Può essere fatto qui (praticamente id) o direttamente nella CLD
		public override bool TestPreSalva()
		{
			bool functionReturnValue=false;
			object oThis = this;
			
			// Picks new rows and the current version of modified rows, skipping unchanged and
			// deleted ones. The Select runs before the try, so a missing table or a null dsShared
			// raises an exception that is not handled here.
			DataRow[] dtrTemp = dsShared.Tables["HHNOTEC"].Select(null, null, DataViewRowState.Added | DataViewRowState.ModifiedCurrent);


            try
			{
                int cnt = 0;
                for (cnt = 0; cnt <= dtrTemp.Length - 1; cnt++)
                {
                    // The first row with account 0 ends the check with false after raising the
                    // message. Example: if the second of three rows has tb_conto 0, only two rows
                    // are examined.
                    if (CLN__STD.NTSCInt(dtrTemp[cnt]["tb_conto"]) == 0)
                    {
                        SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", oApp.Tr(ref oThis, 128182577065937500, "Il conto deve essere un valore compreso tra 1 e 99999999."));
                        ThrowRemoteEvent(ref oArgs);
                        return false;
                    }
                }

                functionReturnValue = true;
			}
            catch (Exception ex)
            {
                if (CLN__STD.GestErrorCallThrow())
                    throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                else
                {
                    SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                    ThrowRemoteEvent(ref oArgs);
                }
                functionReturnValue = false;
            }

            return functionReturnValue;
		} //TestPreSalva
		
		
		// ***************************************************************
		// Test su PreCancella
		// Chiamata da BEFOREDELETE di BD
		public virtual bool TestPreCancella(ref DataRow dtrOld)
		{
			// Returns true, which allows the delete. The method is virtual, so a subclass can
			// refuse a delete by returning false.
			bool functionReturnValue=false;
			
			try
			{
				functionReturnValue = true;
			}
            catch (Exception ex)
            {
                object oThis = this;
                if (CLN__STD.GestErrorCallThrow())
                    throw new SytaVan.NTSException(CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                else
                {
                    SytaVan.NTSEventArgs oArgs = new SytaVan.NTSEventArgs("", CLN__STD.GestError(ex, ref oThis, "", oApp.InfoError, "", false));
                    ThrowRemoteEvent(ref oArgs);
                }
                functionReturnValue = false;
            }
			
			return functionReturnValue;
		} //TestPreCancella
	} //Class
}

/*
 * Data access for table tabhhas, whose rows are keyed by company (codditt), year, article code and
 * agent code, and hold an assigned quantity and an ordered quantity. It checks whether a newly
 * added row's key already exists, inserts rows for agents that have none yet for a given year and
 * article, and recalculates tb_qtaord from order lines inside one transaction. Failures are logged
 * through GestErr with the failing query and reported as a false result rather than rethrown.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Data.Common;
using System.Runtime.CompilerServices;
using SytaVan;
using static SytaVan.CLN__STD;

namespace SytaVan
{
	// - Gestione Dati -
	public class CLD15HHAS : CLD__BASE
	{
		public CLD15HHAS() : base()
		{
		}

		// 2022/05/05 controllo record già inserito

		public virtual bool CheckRecordEsistente(string strDitta, ref DataRow dtrIn)
		{
			// dtrIn: record in input
			string myQuery = "";
			DataTable TmpRec = new DataTable();
			bool esito = false;
			try
			{
				// Only rows in Added state are looked up; for any other state no query runs and
				// the result is false.
				if (dtrIn.RowState == DataRowState.Added)
				{
					myQuery = "SELECT TOP 1 tb_anno FROM tabhhas";
					myQuery = myQuery + " WHERE codditt = " + CStrSQL(strDitta);
					myQuery = myQuery + " AND tb_codhhar = " + CStrSQL(dtrIn["tb_codhhar"].ToString());
					// Year and agent code are concatenated without quotes, as numeric values; only
					// the text fields go through CStrSQL.
					myQuery = myQuery + " AND tb_anno = " + dtrIn["tb_anno"].ToString();
					myQuery = myQuery + " AND tb_codhhcage = " + dtrIn["tb_codhhcage"].ToString();
					TmpRec = OpenRecordset(myQuery);
					// Any returned row means the key is already taken; TOP 1 keeps the lookup to a
					// single row.
					if (TmpRec.Rows.Count > 0) esito = true;
				}
			}
			catch (Exception Err)
			{
				// After logging, the method returns false, the same result as "no duplicate".
				ProjectData.SetProjectError(Err);
				object oThis = this;
				GestErr(Err, ref oThis, myQuery);
				ProjectData.ClearProjectError();
			}
			finally
			{
				TmpRec.Clear();
			}

			return esito;
		}

		public virtual bool CaricaAgentiMancanti(string strDitta, int nAnno, String sCodart,String sControllo)
		{
			// nAnno: anno di riferimento
			string myQuery = "";
			bool esito = false;

			try
			{
				// Insert-select that adds one row for each agent of the company in tabcage that
				// has no tabhhas row yet for this year and article. Quantities start at 0, the
				// description comes from artico, and the control flag comes from sControllo.
				// Example: agents 1, 2 and 3 exist and agent 2 already has a row, so rows are
				// added for agents 1 and 3.
				myQuery = "INSERT INTO tabhhas (tb_anno, tb_codhhar, tb_deshhar, tb_codhhcage, tb_deshhcage, tb_qtaasse, tb_qtaord, tb_controllo, codditt) ";
				myQuery = myQuery + "SELECT " + nAnno.ToString()+ ", "+CStrSQL(sCodart)+", ar_descr, tb_codcage, tb_descage, 0, 0, "+CStrSQL(sControllo)+", "+CStrSQL(strDitta);
				myQuery = myQuery + " FROM tabcage";
				// If the article is not in artico for this company, the join yields no rows and
				// nothing is inserted, yet the method still returns true.
				myQuery = myQuery + " INNER JOIN artico ON ar_codart = "+CStrSQL(sCodart) + " AND artico.codditt = " + CStrSQL(strDitta);
				myQuery = myQuery + " WHERE tabcage.codditt = " + CStrSQL(strDitta) + " AND tb_codcage NOT IN (SELECT tb_codhhcage FROM tabhhas";
				myQuery = myQuery + " WHERE tabhhas.codditt = " + CStrSQL(strDitta) + " AND tb_anno = " + nAnno.ToString()+ " AND tb_codhhar = " + CStrSQL(sCodart) + ")";
				Execute(myQuery);
				// True only means Execute did not throw; the number of inserted rows is not
				// checked.
				esito = true;
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				object oThis = this;
				GestErr(Err, ref oThis, myQuery);
				ProjectData.ClearProjectError();
			}
			return esito;
		}

		public virtual bool RicalcoloPrenotato(string strDitta, int nAnno)
		{
			string myQuery = "";
			// Starts true and becomes false on any failure; only a true value reaches the commit
			// below.
			bool esito = true;
			DbConnection myCnn = null;
			int retVal = 0;
			object oThis = this;

			try
			{
				// 2022/04/12 sposto su transazione per riallineare i valori 
				myCnn = ApriDB(CLE__APP.DBTIPO.ERP);
				ApriTrans(myCnn);

				// 2022/04/14 pulisco tabhhas
				myQuery = "UPDATE TABHHAS SET tb_qtaord = 0 WHERE codditt = "+CStrSQL(strDitta)+" AND tb_anno = "+  nAnno.ToString()+";";
				retVal = Execute(myQuery, CLE__APP.DBTIPO.ERP, myCnn);
				if(retVal == -1)
				{
					esito = false;
					// Rolls back and closes before throwing; the NTSException then lands in the
					// catch below, which logs it and returns false.
					if (IsInTrans) { AnnullaTrans(); }
					myCnn.Close();
					throw new NTSException(oApp.Tr(ref oThis, 128988829130472851L, "Si è verificato un errore durante l'azzeramento del valore prenotato: Ricalcolo interrotto."));
				}

				// 2022/04/14 aggiorno i prenotati
				if(esito)
				{
					DataTable TmpRec = new DataTable();
					DataTable TmpRec2 = new DataTable();
					
					myQuery = "SELECT * FROM TABHHAS WHERE codditt = "+CStrSQL(strDitta)+" AND tb_anno = "+nAnno.ToString()+";";
					TmpRec = OpenRecordset(myQuery, CLE__APP.DBTIPO.ERP, myCnn);
					foreach(DataRow Dtr in TmpRec.Rows)
					{
						myQuery = "SELECT SUM(movord.mo_quant) AS Totale ";
						myQuery = myQuery + "FROM testord ";
						myQuery = myQuery + "INNER JOIN movord ON (testord.codditt = movord.codditt) AND (testord.td_tipork = movord.mo_tipork) AND (testord.td_serie = movord.mo_serie) AND (testord.td_anno = movord.mo_anno) AND (testord.td_numord = movord.mo_numord) ";
						// Sums the quantities of order lines of type 'R' whose header agent and
						// line article match this tabhhas row; the join matches header and line on
						// their five key columns.
						myQuery = myQuery + "WHERE testord.td_tipork='R' AND testord.td_codagen = "+NTSCShort(Dtr["tb_codhhcage"]).ToString()+" AND movord.mo_codart = "+CStrSQL(Dtr["tb_codhhar"]);
						// With nAnno 0 or less, the delivery-year filter is dropped and orders of
						// every year are summed.
						if(nAnno > 0) myQuery = myQuery + " AND YEAR([mo_datcons])= "+nAnno.ToString();
						myQuery = myQuery + " AND movord.codditt=" + CStrSQL(strDitta) + ";";
						TmpRec2 = OpenRecordset(myQuery, CLE__APP.DBTIPO.ERP, myCnn);
						// SUM without GROUP BY returns one row even when no line matches. Example:
						// lines of 5 and 7 give Totale 12, which is written to tb_qtaord.
						if(TmpRec2.Rows.Count == 1)
						{
							// 2022/03/24 non faccio nulla se non ci sono ordini
							int nTotale = NTSCInt(TmpRec2.Rows[0]["Totale"]);
							// A total of 0 needs no update because the row was already zeroed
							// above.
							if(nTotale != 0)
							{
								myQuery = "UPDATE TABHHAS SET tb_qtaord = "+nTotale.ToString()+" WHERE codditt = "+CStrSQL(strDitta)+" AND tb_anno = "+  nAnno.ToString() +" AND tb_codhhcage = "+NTSCShort(Dtr["tb_codhhcage"]).ToString()+" AND tb_codhhar = "+CStrSQL(Dtr["tb_codhhar"])+";";
								retVal = Execute(myQuery, CLE__APP.DBTIPO.ERP, myCnn);
								if(retVal == -1)
								{
									esito = false;
									if (IsInTrans) { AnnullaTrans(); }
									myCnn.Close();
									throw new NTSException(oApp.Tr(ref oThis, 128988829130472817L, "Si è verificato un errore durante l'aggiornamento del valore prenotato: Ricalcolo interrotto."));
								}
							}
						}
					}
					
				}

                if (esito)
				{
					// 2014/10/10 chiudo connessione
					ChiudiTrans();
					myCnn.Close();
				}
			}
			catch (Exception Err)
			{
				ProjectData.SetProjectError(Err);
				oThis = this;
				// Rolls back any open transaction and closes the connection before logging, so a
				// failure leaves tb_qtaord as it was before the call.
				if (IsInTrans) { AnnullaTrans(); }
				if (myCnn != null) { myCnn.Close(); }
				GestErr(Err, ref oThis, myQuery);
				esito = false;
				ProjectData.ClearProjectError();
			}
			return esito;
		}
	}
}

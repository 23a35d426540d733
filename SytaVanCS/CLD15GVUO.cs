/*
 * Loads one document's header, its account's returnable-container balances, its extra header
 * columns and its container movements into one DataSet, then writes back the return quantities
 * edited there. GetData fills the TESTMAG, SALHHVUO, TESTMAGC and MOVHHVUO tables. Salva reads the
 * first row of TESTMAG and TESTMAGC and, for each SALHHVUO row, rewrites that article's 'R'
 * movement in movhhvuo and mirrors the quantity into a numbered slot of the TESTMAGC row. It then
 * writes that row back in one UPDATE. GetCampoTabella reads single values, which Salva uses for
 * article descriptions.
 */
using System;
using System.Data;
using System.Data.Common;

namespace SytaVan
{
	public class CLD15GVUO : CLD__BASE
	{
		/// <summary>
		/// Number of numbered slot column sets (tm_hhvuoto1 to tm_hhvuoto60, with their
		/// description, price and quantity companions) scanned in the TESTMAGC row.
		/// </summary>
		private const int MAX_VUOTI = 60;
		
		public CLD15GVUO() : base()
		{
		}
		
		/// <summary>
		/// Returns true whenever no exception occurs, even when no header matches. The other three
		/// tables are added only when exactly one TESTMAG row is found, so a caller must check this
		/// before calling Salva.
		/// </summary>
		public virtual bool GetData(string strDitta, string Tipork, int AnnoDoc, string SerieDoc, int NumDoc, ref DataSet ds)
		{
			bool bOk = false;
			string strSql = "";
			
			try
			{
				strSql = "SELECT tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_tipobf, an_descr1, tb_hhgestvuoti, tm_valuta, tm_scorpo, tm_flfatt, tm_proforma, tm_listino, tm_datdoc, an_vuoti ";
				strSql = strSql + "FROM testmag ";
				strSql = strSql + "INNER Join anagra On testmag.codditt = anagra.codditt And tm_conto = an_conto ";
				strSql = strSql + "INNER Join tabtpbf On testmag.codditt = tabtpbf.codditt And tm_tipobf = tb_codtpbf ";
				strSql = strSql + "Where testmag.codditt = " + CLN__STD.CStrSQL(strDitta) + " And tm_tipork = " + CLN__STD.CStrSQL(Tipork) + " And tm_anno = " + AnnoDoc + " And tm_serie = " + CLN__STD.CStrSQL(SerieDoc) + " And tm_numdoc = " + NumDoc + " ";
				
				DataSet dsTestmag = null;
				// ds is replaced by the returned DataSet; later calls pass ds itself, so each
				// further table lands in the same set.
				ds = this.OpenRecordset(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, "TESTMAG", ref dsTestmag, null);
				if (ds.Tables["TESTMAG"].Rows.Count == 1)
				{
					
					// sv_precedente and sv_saldo both start as archived plus current
					// delivered-minus-returned, e.g. (100-20)+(30-5) = 105. sv_reso and sv_prezzo
					// start at zero for the caller to fill.
					strSql = "SELECT salhhvuo.codditt, sv_codart, ar_descr, ar_unmis, ((sv_consegnati_sto - sv_resi_sto) + (sv_consegnati - sv_resi)) As sv_precedente, 0 As sv_reso, ((sv_consegnati_sto - sv_resi_sto) + (sv_consegnati - sv_resi)) As sv_saldo, CAST(0 As Decimal(27, 9)) As sv_prezzo ";
					strSql = strSql + "FROM salhhvuo ";
					strSql = strSql + "INNER JOIN artico On artico.codditt = salhhvuo.codditt And ar_codart = sv_codart ";
					// Balances are filtered by the header's account only, so they cover every
					// document of that account.
					strSql = strSql + "WHERE salhhvuo.codditt = " + CLN__STD.CStrSQL(strDitta) + " And sv_conto = " + CLN__STD.NTSCInt(ds.Tables["TESTMAG"].Rows[0]["tm_conto"]);
					ds = this.OpenRecordset(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, "SALHHVUO", ref ds, null);
					
					strSql = "SELECT * ";
					strSql = strSql + "FROM testmagc ";
					strSql = strSql + "WHERE testmagc.codditt = " + CLN__STD.CStrSQL(strDitta) + " And tm_tipork = " + CLN__STD.CStrSQL(Tipork) + " And tm_anno = " + AnnoDoc + " And tm_serie = " + CLN__STD.CStrSQL(SerieDoc) + " And tm_numdoc = " + NumDoc + " ";
					ds = this.OpenRecordset(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, "TESTMAGC", ref ds, null);
					
					strSql = "SELECT * ";
					strSql = strSql + "FROM movhhvuo ";
					strSql = strSql + "WHERE movhhvuo.codditt = " + CLN__STD.CStrSQL(strDitta) + " And mvv_tipork = " + CLN__STD.CStrSQL(Tipork) + " And mvv_anno = " + AnnoDoc + " And mvv_serie = " + CLN__STD.CStrSQL(SerieDoc) + " And mvv_numdoc = " + NumDoc + " ";
					ds = this.OpenRecordset(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, "MOVHHVUO", ref ds, null);
				}
				
				bOk = true;
				
			}
			catch (Exception ex)
			{
				object self = this;
                CLN__STD.GestErr(ex, ref self, strSql);
			}
			
			return bOk;
		}
		
		/// <summary>
		/// Returns the first row's value as text, "0" when there is no row or the value is null,
		/// and "" after an exception. All three arguments are pasted into the SQL unchanged, so the
		/// caller supplies already-quoted literals, as Salva does with CStrSQL.
		/// </summary>
		public virtual string GetCampoTabella(string NomeTabella, string NomeCampo, string ClausolaWhere)
		{
			var strSql = "";
			DataTable objRec = null;
			DbConnection cnn = default(DbConnection);
			string strValore = "0";
			
			try
			{
				
				cnn = this.ApriDB(CLE__APP.DBTIPO.DB_SECONDARIO);
				// The read runs inside its own connection and transaction; the catch rolls back
				// only while the transaction is still open.
				this.ApriTrans(cnn);
				
				strSql = "SELECT " + NomeCampo + " AS ValoreCampo FROM " + NomeTabella + " WHERE " + ClausolaWhere;
				objRec = this.OpenRecordset(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, (DbConnection)null);
				if (objRec.Rows.Count > 0)
				{
					if (!Convert.IsDBNull(objRec.Rows[0]["ValoreCampo"]))
					{
						strValore = objRec.Rows[0]["ValoreCampo"].ToString();
					}
				}
				objRec.Clear();
				
				
				this.ChiudiTrans();
				cnn.Close();
				
				return strValore;
				
			}
			catch (Exception ex)
			{
				if (this.IsInTrans)
					this.AnnullaTrans();
				object self = this;
                CLN__STD.GestErr(ex, ref self, strSql);
			}
			
			return "";
		}
		
		/// <summary>
		/// Needs a ds from GetData with rows in TESTMAG and TESTMAGC; otherwise Rows[0] throws and
		/// false is returned through GestErr. Each movhhvuo statement runs on its own, so an error
		/// midway leaves the earlier rows written and skips the TESTMAGC update.
		/// </summary>
		public virtual bool Salva(string strDitta, DataSet ds)
		{
			var strSql = "";
			bool bOk = false;
			DataRow PreRow = default(DataRow);
			DataRow PreRowC = default(DataRow);
			
			try
			{
				PreRow = ds.Tables["TESTMAG"].Rows[0];
				PreRowC = ds.Tables["TESTMAGC"].Rows[0];
				
				foreach (DataRow NewRow in ds.Tables["SALHHVUO"].Rows)
				{
					
					// A positive return replaces any existing 'R' movement of this article on this
					// document with one holding the new quantity and price, using tm_datdoc as
					// both document and registration date.
					if (CLN__STD.NTSCInt(NewRow["sv_reso"]) > 0)
					{
						strSql = "IF EXISTS (SELECT mvv_codart FROM movhhvuo WHERE codditt = " + CLN__STD.CStrSQL(strDitta) + " AND mvv_tipork = " + CLN__STD.CStrSQL(PreRow["tm_tipork"]) + " AND mvv_anno = " + CLN__STD.NTSCInt(PreRow["tm_anno"]) + " AND mvv_serie = " + CLN__STD.CStrSQL(PreRow["tm_serie"]) + " AND mvv_numdoc = " + CLN__STD.NTSCInt(PreRow["tm_numdoc"]) + " AND mvv_codart = " + CLN__STD.CStrSQL(NewRow["sv_codart"]) + " AND mvv_tipo = 'R') " + 
						
						"DELETE movhhvuo WHERE codditt = " + CLN__STD.CStrSQL(strDitta) + " AND mvv_tipork = " + CLN__STD.CStrSQL(PreRow["tm_tipork"]) + " AND mvv_anno = " + CLN__STD.NTSCInt(PreRow["tm_anno"]) + " AND mvv_serie = " + CLN__STD.CStrSQL(PreRow["tm_serie"]) + " AND mvv_numdoc = " + CLN__STD.NTSCInt(PreRow["tm_numdoc"]) + " AND mvv_codart = " + CLN__STD.CStrSQL(NewRow["sv_codart"]) + " AND mvv_tipo = 'R' " + 
						
						"INSERT INTO movhhvuo (codditt, mvv_tipork, mvv_anno, mvv_serie, mvv_numdoc, mvv_tipo, mvv_codart, mvv_conto, mvv_datdoc, mvv_datreg, mvv_quant, mvv_prezzo, mvv_flreg, mvv_tiporkfat, mvv_annfat, mvv_alffat, mvv_numfat) " + 
						
						"VALUES (" + CLN__STD.CStrSQL(strDitta) + ", " + CLN__STD.CStrSQL(PreRow["tm_tipork"]) + ", " + CLN__STD.NTSCInt(PreRow["tm_anno"]) + ", " + CLN__STD.CStrSQL(PreRow["tm_serie"]) + ", " + CLN__STD.NTSCInt(PreRow["tm_numdoc"]) + ", 'R', " + CLN__STD.CStrSQL(NewRow["sv_codart"]) + ", " + CLN__STD.NTSCInt(PreRow["tm_conto"]) + ", " + CLN__STD.CDataSQL(PreRow["tm_datdoc"]) + ", " + CLN__STD.CDataSQL(PreRow["tm_datdoc"]) + ", " + CLN__STD.NTSCInt(NewRow["sv_reso"]) + ", " + CLN__STD.CDblSQL(NewRow["sv_prezzo"]) + ", 'N', ' ', 0, ' ', 0)";
                        //Insert del totale della merce resa
                        this.Execute(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, null);
                        
						//Composizione delle colonne vuoti
						for (int i = 1; i <= MAX_VUOTI; i++)
						{
							// Slots are scanned from 1. The first slot holding this article gets
							// the new quantity; otherwise the first blank slot is claimed and
							// filled. A blank slot lying before a matching one is claimed first.
							// If all 60 slots hold other articles, the quantity is not recorded in
							// TESTMAGC.
							if (string.Compare(CLN__STD.NTSCStr(PreRowC["tm_hhvuoto" + i]).Trim(), CLN__STD.NTSCStr(NewRow["sv_codart"]), StringComparison.Ordinal) == 0)
							{
								//Il vuoto c'e' gia'
								PreRowC["tm_hhresovuoto" + i] = CLN__STD.NTSCInt(NewRow["sv_reso"]);
								
								break;
							}
							else if (string.Compare(CLN__STD.NTSCStr(PreRowC["tm_hhvuoto" + i]).Trim(), "", StringComparison.Ordinal) == 0)
							{
								//Se non lo trovo
								PreRowC["tm_hhvuoto" + i] = CLN__STD.NTSCStr(NewRow["sv_codart"]);
								// One extra query runs for each newly claimed slot; if the article
								// is missing, the description becomes "0".
								PreRowC["tm_hhdesvuoto" + i] = GetCampoTabella("ARTICO", "ar_descr", "codditt = " + CLN__STD.CStrSQL(strDitta) + " AND ar_codart=" + CLN__STD.CStrSQL((NewRow["sv_codart"])));
								PreRowC["tm_hhprzvuoto" + i] = CLN__STD.NTSCDec(NewRow["sv_prezzo"]);
								PreRowC["tm_hhresovuoto" + i] = CLN__STD.NTSCInt(NewRow["sv_reso"]);
								break;
							}
						}
						
					}
					// A zero return deletes any 'R' movement and zeroes only a slot already
					// holding the article; it claims no blank slot. Negative values match neither
					// branch and change nothing.
					if (CLN__STD.NTSCInt(NewRow["sv_reso"]) == 0)
					{
						//(codice che azzera se nn c'è reso)
						strSql = "IF EXISTS (SELECT mvv_codart FROM movhhvuo WHERE codditt = " + CLN__STD.CStrSQL(strDitta) + " AND mvv_tipork = " + CLN__STD.CStrSQL(PreRow["tm_tipork"]) + " AND mvv_anno = " + CLN__STD.NTSCInt(PreRow["tm_anno"]) + " AND mvv_serie = " + CLN__STD.CStrSQL(PreRow["tm_serie"]) + " AND mvv_numdoc = " + CLN__STD.NTSCInt(PreRow["tm_numdoc"]) + " AND mvv_codart = " + CLN__STD.CStrSQL(NewRow["sv_codart"]) + " AND mvv_tipo = 'R') " + 
                        "DELETE movhhvuo WHERE codditt = " + CLN__STD.CStrSQL(strDitta) + " AND mvv_tipork = " + CLN__STD.CStrSQL(PreRow["tm_tipork"]) + " AND mvv_anno = " + CLN__STD.NTSCInt(PreRow["tm_anno"]) + " AND mvv_serie = " + CLN__STD.CStrSQL(PreRow["tm_serie"]) + " AND mvv_numdoc = " + CLN__STD.NTSCInt(PreRow["tm_numdoc"]) + " AND mvv_codart = " + CLN__STD.CStrSQL(NewRow["sv_codart"]) + " AND mvv_tipo = 'R' ";
						this.Execute(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, null);
						
						//Setta a 0 quantità resi
						for (int i = 1; i <= (MAX_VUOTI); i++)
						{
							if (string.Compare(CLN__STD.NTSCStr(PreRowC["tm_hhvuoto" + i]).Trim(), CLN__STD.NTSCStr(NewRow["sv_codart"]), StringComparison.Ordinal) == 0)
							{
								//Il vuoto c'e' gia'
								PreRowC["tm_hhresovuoto" + i] = CLN__STD.NTSCInt(NewRow["sv_reso"]);
								
								break;
							}
						}
					}
				}
				
				strSql = "UPDATE TESTMAGC ";
				strSql = strSql + "SET ";
				bool firstLine = true;
				for (int i = 1; i <= (MAX_VUOTI); i++)
				{
					// Only slots with a code are written, four assignments each. For example, with
					// slots 1 and 3 filled, the SET lists slot 1's four columns, a comma, then
					// slot 3's four. Blank slots keep their stored values.
					if (string.Compare(CLN__STD.NTSCStr((PreRowC["tm_hhvuoto" + i])).Trim(), "", StringComparison.Ordinal) != 0)
					{
						// With no column filled, the statement would have an empty SET, so it
						// is not run.
						if (! firstLine)
						{
							strSql = strSql + ",";
						}
						strSql = strSql + " tm_hhvuoto" + 
							i + " = " + 
							CLN__STD.CStrSQL(PreRowC["tm_hhvuoto" + i.ToString()]);
						
						strSql = strSql + ", tm_hhdesvuoto" + 
							i + " = " + 
							CLN__STD.CStrSQL(PreRowC["tm_hhdesvuoto" + i.ToString()]);
						
						strSql = strSql + ", tm_hhprzvuoto" + 
							i + " = " + 
							CLN__STD.CDblSQL(PreRowC["tm_hhprzvuoto" + i.ToString()]);
						
						strSql = strSql + ", tm_hhresovuoto" + 
							i + " = " + 
							CLN__STD.NTSCInt(PreRowC["tm_hhresovuoto" + i.ToString()]);
						
						firstLine = false;
					}
				}
				// The row is keyed by the TESTMAGC row's own columns, not by the strDitta
				// argument.
				strSql = strSql + " WHERE codditt = " + CLN__STD.CStrSQL(PreRowC["codditt"]) + " AND tm_tipork = " + CLN__STD.CStrSQL(PreRowC["tm_tipork"]) + " AND tm_anno = " + CLN__STD.NTSCInt(PreRowC["tm_anno"]) + " AND tm_serie = " + CLN__STD.CStrSQL(PreRowC["tm_serie"]) + " AND tm_numdoc = " + CLN__STD.NTSCInt(PreRowC["tm_numdoc"]) + " ";
                
                //Update dei resi vuoti
                if (!firstLine)
                    this.Execute(strSql, CLE__APP.DBTIPO.DB_SECONDARIO, null);
				
				bOk = true;
			}
			catch (Exception ex)
			{
				object self = this;
                CLN__STD.GestErr(ex, ref self, strSql);
			}
			
			return bOk;
		}
	}
}

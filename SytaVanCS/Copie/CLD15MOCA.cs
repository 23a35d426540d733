/*
 * Reads stock deliveries from movhhconf that are not yet flagged in cu_vinificato and writes the
 * flags and document links back. SelezionaConferimenti loads the rows for a company, year and
 * centre into the MOVHHCONF table, with tt_selezionato starting at 'N'. The caller ticks rows 'S',
 * and AggiornaConferimenti then flags them and sets a partita number on the testmag header each
 * one references. AggiornaRifDoc stores that reference (cu_rif* columns), EsisteDoc checks that a
 * header exists, and TrovaUbicazione reads mm_ubicaz through the same link. Every method wraps
 * failures in an NTSException built by GestError.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace SytaVan {
	public class CLD15MOCA : CLD__BASE {
		public CLD15MOCA() : base() {
		}

		public virtual bool SelezionaConferimenti(string strDittaCorrente, int AnnoConf, Int16 Centro, string Codart, ref DataSet ds) {
			string sSQL = "";
			bool bRes = false;
			
			try {
				// xx_codhhva, xx_deshhva and xx_massavol come back as the constants 0, '' and
				// float 0, so the table has these columns with these types.
				sSQL = "SELECT cu_codart AS tt_codart, ar_descr AS xx_codart, cu_lotto AS tt_nlotto, ISNULL(alo_lottox, '') AS tt_lotto, cu_netto AS tt_conferito, 'N' AS tt_selezionato, cu_datadoc AS tt_datdoc, cu_numdoc AS tt_numdoc, cu_conto AS tt_conto, an_descr1 AS xx_conto, ISNULL(mm_ubicaz, '') AS xx_ubicaz, mm_tipork, mm_anno, mm_serie, mm_numdoc, cu_numreg, 0 AS xx_codhhva, '' AS xx_deshhva, CAST(0 AS float) AS xx_massavol ";
				sSQL = sSQL + " FROM movhhconf";
				sSQL = sSQL + " INNER JOIN anagra ON anagra.codditt = movhhconf.codditt AND cu_conto = an_conto";
				sSQL = sSQL + " INNER JOIN artico ON artico.codditt = movhhconf.codditt AND cu_codart = ar_codart";
				sSQL = sSQL + " LEFT JOIN analotti ON movhhconf.codditt = analotti.codditt AND cu_codart = alo_codart AND cu_lotto = alo_lotto";
				// LEFT JOIN keeps deliveries with no linked document; for those, ISNULL turns
				// mm_ubicaz into ''.
				sSQL = sSQL + " LEFT JOIN movmag ON movhhconf.codditt = movmag.codditt AND cu_riftipork = mm_tipork AND cu_rifanno = mm_anno AND cu_rifserie = mm_serie AND cu_rifnumdoc = mm_numdoc";
				sSQL = sSQL + string.Format(" WHERE movhhconf.codditt = {0} AND cu_anno = {1} AND cu_vinificato = 'N' AND cu_centro = {2}", CLN__STD.CStrSQL(strDittaCorrente), AnnoConf.ToString(), Centro.ToString());
				// Any non-blank article code compares greater than "", so only then is the query
				// narrowed to one article; a blank or all-space code returns every article.
				if (Strings.Trim(Codart).CompareTo("") > 0)
					sSQL = sSQL + string.Format(" AND cu_codart = {0}", CLN__STD.CStrSQL(Codart));

				DataSet dsTmp = null;
				// The new DataSet replaces whatever ds held before.
				ds = OpenRecordset(sSQL, CLE__APP.DBTIPO.DBAZIENDA, "MOVHHCONF", ref dsTmp, null);
				bRes = true;
				// AcceptChanges marks every loaded row Unchanged, so later ticks show up as
				// modifications.
				if (bRes)
					ds.AcceptChanges();

				return bRes;

			} catch (Exception e) {
				object oThis = this;
				throw new NTSException(CLN__STD.GestError(e, ref oThis, "", oApp.InfoError, "", false));
			}
		}
		
		/// <summary>
		/// Returns true when at least one testmag header matches company, type, year, series and
		/// number; TOP 1 is enough because only existence matters.
		/// </summary>
		public virtual bool EsisteDoc(string strDitta, string strTipork, int nAnno, string strSerie, int lNumdoc) {
			string sSQL = "";
			DataTable tb = new DataTable();
			
			try {
				sSQL = "SELECT TOP 1 tm_conto FROM testmag  WHERE codditt = " + CLN__STD.CStrSQL(strDitta) + " AND tm_tipork = " + CLN__STD.CStrSQL(strTipork) + " AND tm_anno = " + nAnno.ToString() + " AND tm_serie = " + CLN__STD.CStrSQL(strSerie) + " AND tm_numdoc = " + lNumdoc.ToString();
				tb = OpenRecordset(sSQL, CLE__APP.DBTIPO.DBAZIENDA, null);
				if (tb.Rows.Count == 0) {
					return false;
					
				}
				else {
					tb.Clear();
					return true;
					
				}

			} catch (Exception e) {
				object oThis = this;
				throw new NTSException(CLN__STD.GestError(e, ref oThis, sSQL, oApp.InfoError, "", false));
			} finally {
				tb.Clear();
			}
		}

		/// <summary>
		/// Returns the highest tm_numpar for the company, type, year and tm_tipobf. For example, no
		/// headers gives 0 through ISNULL, and headers with 3 and 7 give 7.
		/// </summary>
		public virtual int TrovaUltimaPartita(string strDitta, string strTipork, int nAnno, int lTipobf) {
			int nRes = 0;
			string sSQL = "";
			DataTable tb = new DataTable();
			
			try {
				sSQL = "SELECT ISNULL(MAX(tm_numpar), 0) AS Ultimo FROM testmag  WHERE codditt = " + CLN__STD.CStrSQL(strDitta) + " AND tm_tipork = " + CLN__STD.CStrSQL(strTipork) + " AND tm_anno = " + nAnno.ToString() + " AND tm_tipobf = " + lTipobf.ToString();
				tb = OpenRecordset(sSQL, CLE__APP.DBTIPO.DBAZIENDA, null);
				// An aggregate query yields one row, so this normally runs; if it does not, the
				// result stays 0.
				if (tb.Rows.Count == 1)
					nRes = CLN__STD.NTSCInt(tb.Rows[0]["Ultimo"]);

			} catch (Exception e) {
				object oThis = this;
				throw new NTSException(CLN__STD.GestError(e, ref oThis, sSQL, oApp.InfoError, "", false));
			} finally {
				tb.Clear();
			}
			return nRes;
		}

		/// <summary>
		/// Only rows ticked 'S' for the given article are processed. Each one runs two separate
		/// updates, both found through cu_numreg: the delivery, and then the stock header linked to
		/// it.
		/// </summary>
		public virtual void AggiornaConferimenti(string strDittaCorrente, int AnnoConf, Int16 Centro, DataSet ds, string Codart, int nLotto, int nPartita) {
			string sSQL = "";

			try {
				// CStrSQL quoting is reused inside the DataTable filter expression, so an article
				// code with a quote is escaped the same way.
				DataRow[] vetDR = ds.Tables["MOVHHCONF"].Select("tt_selezionato = 'S' AND tt_codart = " + CLN__STD.CStrSQL(Codart));

				for (int i = 0, loopTo = vetDR.Length - 1; i <= loopTo; i++) {
					sSQL = "UPDATE MOVHHCONF";
					sSQL = sSQL + " SET cu_vinificato = 'S', cu_lottovinificazione = " + nLotto.ToString();
					// Company, centre, year and cu_numreg together select the single delivery row.
					sSQL = sSQL + string.Format(" WHERE codditt = {0} AND cu_centro = {1} AND cu_anno = {2} AND cu_numreg = {3}", CLN__STD.CStrSQL(strDittaCorrente), Centro.ToString(), AnnoConf.ToString(), vetDR[i]["cu_numreg"].ToString());
					Execute(sSQL, CLE__APP.DBTIPO.DBAZIENDA, null);

					sSQL = "UPDATE testmag";
					// tm_annpar takes the header's own tm_anno value.
					sSQL = sSQL + " SET tm_numpar = " + nPartita.ToString() + ", tm_annpar =  tm_anno";
					sSQL = sSQL + " FROM testmag";
					// The header is found through the delivery's cu_rif* reference; a delivery
					// with no reference matches no header, and nothing changes.
					sSQL = sSQL + " INNER JOIN movhhconf ON movhhconf.codditt = testmag.codditt AND tm_tipork = cu_riftipork AND tm_anno = cu_rifanno AND tm_serie = cu_rifserie AND tm_numdoc = cu_rifnumdoc";
					sSQL = sSQL + string.Format(" WHERE movhhconf.codditt = {0} AND cu_centro = {1} AND cu_anno = {2} AND cu_numreg = {3}", CLN__STD.CStrSQL(strDittaCorrente), Centro.ToString(), AnnoConf.ToString(), vetDR[i]["cu_numreg"].ToString());
					Execute(sSQL, CLE__APP.DBTIPO.DBAZIENDA, null);
				}

			} catch (Exception e) {
				object oThis = this;
				throw new NTSException(CLN__STD.GestError(e, ref oThis, sSQL, oApp.InfoError, "", false));
			}
		}

		/// <summary>
		/// nAnno sets both the document year cu_rifanno and the delivery year cu_anno used to find
		/// the row, so the document and the delivery must share a year.
		/// </summary>
		public virtual bool AggiornaRifDoc(string strDitta, string strTipork, int nAnno, string strSerie, int lNumdoc, int Centro, int NumReg) {
			bool bRes = false;
			string sSQL = "";

			try {
				sSQL = "UPDATE movhhconf ";
				sSQL = sSQL + string.Format(" SET cu_riftipork = {0}, cu_rifanno = {1}, cu_rifserie = {2}, cu_rifnumdoc = {3}", CLN__STD.CStrSQL(strTipork), nAnno, CLN__STD.CStrSQL(strSerie), lNumdoc);
				sSQL = sSQL + string.Format(" WHERE codditt = {0} AND cu_anno = {1} AND cu_centro = {2} AND cu_numreg = {3}", CLN__STD.CStrSQL(strDitta), nAnno, Centro, NumReg);

				int ret = Execute(sSQL, CLE__APP.DBTIPO.DBAZIENDA, null);
				// Only -1 counts as failure; an update that matched zero rows still returns true.
				if (ret == -1)
					bRes = false;
				else
					bRes = true;


			} catch (Exception e) {
				object oThis = this;
				throw new NTSException(CLN__STD.GestError(e, ref oThis, sSQL, oApp.InfoError, "", false));
			}
			return bRes;
		}

		public bool TrovaUbicazione(string strDitta, int nAnno, Int16 Centro, int Numreg, ref string strTmp) {
			bool bRes = false;
			string sSQL = "";
			DataTable tb = new DataTable();

			try {
				// strTmp is cleared first, so the caller gets '' whenever no single location is
				// found.
				strTmp = "";

				sSQL = "SELECT movmag.* ";
				sSQL = sSQL + " FROM movhhconf";
				sSQL = sSQL + " INNER JOIN movmag ON movhhconf.codditt = movmag.codditt AND mm_tipork = cu_riftipork AND mm_anno = cu_rifanno AND mm_serie = cu_rifserie AND mm_numdoc = cu_rifnumdoc";
				sSQL = sSQL + string.Format(" WHERE movhhconf.codditt = {0} AND cu_anno = {1} AND cu_centro = {2} AND cu_numreg = {3}", CLN__STD.CStrSQL(strDitta), nAnno, Centro, Numreg);

				tb = OpenRecordset(sSQL, CLE__APP.DBTIPO.DBAZIENDA, null);
				// Exactly one joined movmag row is required. A document with two lines gives false
				// and leaves strTmp empty.
				if (tb.Rows.Count == 1) {
					strTmp = CLN__STD.NTSCStr(tb.Rows[0]["mm_ubicaz"]);
					bRes = true;
				} else {
					bRes = false;
				}

			} catch (Exception e) {
				object oThis = this;
				throw new NTSException(CLN__STD.GestError(e, ref oThis, sSQL, oApp.InfoError, "", false));
			}
			return bRes;
		}
	}
}

/*
 * Builds and runs SQL on the company database for order lines (MOVORD), order headers (TESTORD)
 * and TTOLTOMO entries. The keys come from an import row's mn_ columns or from a load-list number
 * and year. Text values go through CStrSQL, and numbers through NTSCStr or integer formatting. On
 * an exception, each method returns false and passes the failing SQL text to GestErr.
 */
using System;
using System.Data;
using System.Windows.Forms;

namespace SytaVan
{
	public class CLHORGNNP : SytaVan.CLDORGNNP
	{

		public CLHORGNNP()
		{
		} //CLHORGNNP

		/// <summary>
		/// Returns true whenever the query runs, even if it finds no rows, so callers must check
		/// the row count. The key is the company plus tipork, anno, serie, numord and riga from
		/// dtrRigaPre.
		/// </summary>
		public virtual bool GetRiga(string strDitta, DataRow dtrRigaPre, ref DataTable dttTmp)
		{

			bool flgRes;
			string sqlSelect = "";

			try
			{

				sqlSelect = " SELECT MOVORD.* " + 
							" FROM MOVORD" +
							" WHERE MOVORD.codditt = " + CLN__STD.CStrSQL(strDitta);
				sqlSelect = sqlSelect + " AND mo_tipork = " +CLN__STD.CStrSQL(dtrRigaPre["mn_tipork"]) + " AND mo_anno = " + CLN__STD.NTSCStr(dtrRigaPre["mn_anno"]) + 
				" AND mo_serie = " + CLN__STD.CStrSQL(dtrRigaPre["mn_serie"]) + 
				" AND mo_numord = " + CLN__STD.NTSCStr(dtrRigaPre["mn_numord"]) + 
				" AND mo_riga = " + CLN__STD.NTSCStr(dtrRigaPre["mn_riga"]);

				dttTmp = base.OpenRecordset(sqlSelect, CLE__APP.DBTIPO.DBAZIENDA);
				flgRes = true;

			}
			catch (Exception ex)
			{
				flgRes = false;
				object oThis = this;
				CLN__STD.GestErr(ex, ref oThis, sqlSelect);
			}

			return flgRes;

		} //GetRiga

		/// <summary>
		/// Same as GetRiga without the riga filter, so it finds the header of the order.
		/// </summary>
		public virtual bool GetTestata(string strDitta, DataRow dtrRigaPre, ref DataTable dttTmp)
		{

			bool flgRes;
			string sqlSelect = "";

			try
			{

				sqlSelect = " SELECT TESTORD.* " + 
							" FROM TESTORD " +
							" WHERE TESTORD.codditt = " + CLN__STD.CStrSQL(strDitta);
				sqlSelect = sqlSelect + " AND td_tipork = " +CLN__STD.CStrSQL(dtrRigaPre["mn_tipork"]) + 
				" AND td_anno = " + CLN__STD.NTSCStr(dtrRigaPre["mn_anno"]) + 
				" AND td_serie = " + CLN__STD.CStrSQL(dtrRigaPre["mn_serie"]) + 
				" AND td_numord = " + CLN__STD.NTSCStr(dtrRigaPre["mn_numord"]);

				dttTmp = base.OpenRecordset(sqlSelect, CLE__APP.DBTIPO.DBAZIENDA);
				flgRes = true;

			}
			catch (Exception ex)
			{
				flgRes = false;
				object oThis = this;
				CLN__STD.GestErr(ex, ref oThis, sqlSelect);
			}

			return flgRes;

		} //GetTestata

		/// <summary>
		/// Reads the type 'R' order headers of load list distintaDiCarico in year
		/// annoDistintaDiCarico, ordered by td_hhseqdis, and inserts one TTOLTOMO row for each
		/// order under key lIITTOltomo.
		/// </summary>
		public virtual bool OrdiniDaDistintaDiCarico(string strDitta, int distintaDiCarico, int annoDistintaDiCarico, int lIITTOltomo)
		{

			bool flgRes;
			string sqlQuery = "";
            int iRkProg;

            try
			{

                sqlQuery = " SELECT TESTORD.* " +
                            " FROM TESTORD" +
                            " WHERE TESTORD.codditt = " + CLN__STD.CStrSQL(strDitta);
                sqlQuery += " AND td_tipork = 'R'";
                sqlQuery += " AND td_hhannodis = " + annoDistintaDiCarico.ToString();
                sqlQuery += " AND td_hhprogdis = " + distintaDiCarico.ToString();
                sqlQuery += " ORDER BY td_hhseqdis";

                DataTable dttOrdini = base.OpenRecordset(sqlQuery, CLE__APP.DBTIPO.DBAZIENDA);

                // The progressive restarts at 1 on each call and follows the load sequence: orders
                // with td_hhseqdis 2, 5 and 9 get 1, 2 and 3.
                iRkProg = 0;
                foreach (DataRow dtrOrdini in dttOrdini.Rows)
                {
                    iRkProg++;

                    // The VALUES clause has no column list, so its eight values must follow
                    // TTOLTOMO's column order; the last one is always 0.
                    sqlQuery = "INSERT INTO TTOLTOMO";
                    sqlQuery += " VALUES (";
                    sqlQuery += string.Format(" {0},", CLN__STD.CStrSQL(strDitta));
                    sqlQuery += string.Format(" {0},", lIITTOltomo);
                    sqlQuery += string.Format(" {0},", iRkProg);
                    sqlQuery += string.Format(" {0},", CLN__STD.CStrSQL(dtrOrdini["td_tipork"]));
                    sqlQuery += string.Format(" {0},", CLN__STD.NTSCInt(dtrOrdini["td_anno"]));
                    sqlQuery += string.Format(" {0},", CLN__STD.CStrSQL(dtrOrdini["td_serie"]));
                    sqlQuery += string.Format(" {0},", CLN__STD.NTSCInt(dtrOrdini["td_numord"]));
                    sqlQuery += " 0)";

                    // Each insert runs on its own; if a later one fails, the rows already inserted
                    // in this call are not removed here.
                    base.Execute(sqlQuery, CLE__APP.DBTIPO.DBAZIENDA);

                }

                flgRes = true;

			}
			catch (Exception ex)
			{
				flgRes = false;
				object oThis = this;
				CLN__STD.GestErr(ex, ref oThis, sqlQuery);
			}

			return flgRes;

		} //OrdiniDaDistintaDiCarico


	}
}

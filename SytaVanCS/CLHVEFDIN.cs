/*
 * Adds reads of the testmagc and salhhvuo tables to the base document class, and follow-up updates
 * to movhhvuo after a document is saved or deleted. Both overrides call the base method first and
 * act only when it returned true and the company setting PDB_AttivaVuoti converts to true. On
 * save, the movhhvuo rows of each linked document are stamped with the saved document's type,
 * series, number and year. On delete, rows stamped with the deleted document's values are reset.
 * Both updates run on the caller's dbConn.
 */
using System;
using System.Data;
using System.Data.Common;
using Microsoft.VisualBasic.CompilerServices;

namespace SytaVan
{
	public class CLHVEFDIN : CLDVEFDIN
	{
		public CLHVEFDIN() : base()
		{
		}

		/// <summary>
		/// Fills dttOut with the testmagc rows matching company, type, year, series and number. On
		/// error it reports through GestErr and returns false rather than rethrowing, unlike the
		/// other methods here.
		/// </summary>
		public virtual bool GetTestmagcDDT(string strDitta, string strTipoDoc, int nAnno, string strSerie, int lNumdoc, ref DataTable dttOut)
		{
			bool functionReturnValue = false;
			// Declared outside the try so the catch can hand the failing SQL text to GestErr.
			string strSQL = "";
			try
			{
				strSQL = "SELECT * FROM testmagc";
				strSQL = strSQL + " WHERE codditt = " + CLN__STD.CStrSQL(strDitta);
				strSQL = strSQL + " AND tm_tipork = " + CLN__STD.CStrSQL(strTipoDoc);
				strSQL = strSQL + " AND tm_anno = " + nAnno.ToString();
				strSQL = strSQL + " AND tm_serie = " + CLN__STD.CStrSQL(strSerie);
				strSQL = strSQL + " AND tm_numdoc = " + lNumdoc.ToString();
				dttOut = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, null);
				functionReturnValue = true;
			}
			catch (Exception e)
			{
				functionReturnValue = false;
				object tmpObject = this;
				CLN__STD.GestErr(e, ref tmpObject, strSQL);
			}
			return functionReturnValue;
		}

		public virtual bool PDB_LetturaSaldiVuoti(string strDitta, int nContoCliente, ref DataTable dttVuoti)
		{
			bool functionReturnValue = false;
			try
			{
				// Saldo adds the stored balance to the current one, for example (10 - 4) + (5 - 2)
				// = 9.
				string strSQL = string.Format("SELECT sv_codart, ((sv_consegnati_sto - sv_resi_sto) + (sv_consegnati - sv_resi)) AS Saldo FROM salhhvuo WHERE codditt = {0} AND sv_conto = {1}", CLN__STD.CStrSQL(strDitta), nContoCliente);
				dttVuoti = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, null);
				functionReturnValue = true;
			}
			catch (Exception e)
			{
				functionReturnValue = false;
				object tmpObject = this;
				// The error is rethrown as NTSException, so the false set just above never reaches
				// the caller.
				throw new NTSException(CLN__STD.GestErr(e, ref tmpObject, ""));
			}
			return functionReturnValue;
		}

		public override bool SalvaDocumentoAggiornaBoll(ref DataSet ds, bool bConsentiModifCodPagaSc, bool bNoUpdateTipobf, ref DbConnection dbConn, bool bCa2, bool bConsentiModifFlspinc, bool bSostituisciCodicePagamento, bool bStornaDDTResoForn)
		{
			bool functionReturnValue = base.SalvaDocumentoAggiornaBoll(ref ds, bConsentiModifCodPagaSc, bNoUpdateTipobf, ref dbConn, bCa2, bConsentiModifFlspinc, bSostituisciCodicePagamento, bStornaDDTResoForn);
			if (functionReturnValue)
			{
				try
				{
					// The setting defaults to "0", which converts to false, so the extra update is
					// skipped unless the setting is present.
					if (Conversions.ToBoolean(GetSettingBusDitt(ds.Tables["TESTMAG"].Rows[0]["codditt"].ToString(), "BSVEBOLL", "Opzioni", ".", "PDB_AttivaVuoti", "0", " ", "0")))
					{
						string strSQL = "";
						// The first TESTMAG row supplies the values to write. Each ELENCODDT row
						// selects a linked document, so two rows produce two UPDATE statements.
						DataRow rTest = ds.Tables["TESTMAG"].Rows[0];
						foreach (DataRow rEle in ds.Tables["ELENCODDT"].Rows)
						{
							strSQL = "UPDATE movhhvuo";
							strSQL = strSQL + " SET mvv_tiporkfat = " + CLN__STD.CStrSQL(rTest["tm_tipork"]) + ",";
							strSQL = strSQL + " mvv_alffat = " + CLN__STD.CStrSQL(rTest["tm_serie"]) + ",";
							strSQL = strSQL + " mvv_numfat = " + rTest["tm_numdoc"].ToString() + ",";
							strSQL = strSQL + " mvv_annfat = " + rTest["tm_anno"].ToString();
							strSQL = strSQL + " WHERE codditt = " + CLN__STD.CStrSQL(rTest["codditt"]);
							strSQL = strSQL + " AND mvv_tipork = " + CLN__STD.CStrSQL(rEle["tm_tipork"]);
							strSQL = strSQL + " AND mvv_anno = " + rEle["tm_anno"].ToString();
							strSQL = strSQL + " AND mvv_serie = " + CLN__STD.CStrSQL(rEle["tm_serie"]);
							strSQL = strSQL + " AND mvv_numdoc = " + rEle["tm_numdoc"].ToString();
							Execute(strSQL, CLE__APP.DBTIPO.DBAZI, dbConn);
						}
					}
					functionReturnValue = true;
				}
				catch (Exception e)
				{
					functionReturnValue = false;
					object tmpObject = this;
					throw new NTSException(CLN__STD.GestErr(e, ref tmpObject, ""));
				}
			}
			return functionReturnValue;
		}

		public override bool CancellaDocumento(string strDitta, string strTipoDoc, int nAnno, string strSerie, int lNumdoc, string strState, ref DbConnection dbConn, bool bCa2, int lIITtkeys, ref DataSet ds)
		{
			// The reset runs only after the base delete succeeds.
			bool functionReturnValue = base.CancellaDocumento(strDitta, strTipoDoc, nAnno, strSerie, lNumdoc, strState, ref dbConn, bCa2, lIITtkeys, ref ds);
			if (functionReturnValue)
			{
				try
				{
					if (Conversions.ToBoolean(GetSettingBusDitt(strDitta, "BSVEBOLL", "Opzioni", ".", "PDB_AttivaVuoti", "0", " ", "0")))
					{
						string strSQL = "";
						strSQL = "UPDATE movhhvuo";
						// Uses the blank and zero values that mean not stamped, undoing what
						// SalvaDocumentoAggiornaBoll wrote.
						strSQL = strSQL + " SET mvv_alffat = ' ', mvv_numfat = 0, mvv_annfat = 0, mvv_tiporkfat = ' '";
						strSQL = strSQL + " WHERE codditt = " + CLN__STD.CStrSQL(strDitta);
						// The match is on the stamped columns, so only rows that point to this
						// document are cleared.
						strSQL = strSQL + " AND mvv_tiporkfat = " + CLN__STD.CStrSQL(strTipoDoc);
						strSQL = strSQL + " AND mvv_annfat = " + nAnno.ToString();
						strSQL = strSQL + " AND mvv_numfat = " + lNumdoc.ToString();
						strSQL = strSQL + " AND mvv_alffat = " + CLN__STD.CStrSQL(strSerie);
						Execute(strSQL, CLE__APP.DBTIPO.DBAZI, dbConn);
					}
					functionReturnValue = true;
				}
				catch (Exception e)
				{
					functionReturnValue = false;
					object tmpObject = this;
					throw new NTSException(CLN__STD.GestErr(e, ref tmpObject, ""));
				}
			}
			return functionReturnValue;
		}
	}

}

using System;
using System.Data;
using System.Data.Common;

namespace SytaVan
{
	/// <summary>
	/// Data class of the containers table (BD15HHCN, used by CLE15HHCN): reads TABHHCN of the
	/// company with the description of each container's article in xx_codart.
	/// Written for CLE15HHCN, which calls it.
	/// </summary>
	public class CLD15HHCN : CLD__BASE
	{
		/// <summary>
		/// ds gets table TABHHCN with the containers of company strDitta, by code, and the
		/// description of each one's article (ARTICO) in xx_codart.
		/// </summary>
		public virtual bool GetData(string strDitta, ref DataSet ds)
		{
			string strSql = "SELECT tabhhcn.*, artico.ar_descr AS xx_codart FROM tabhhcn" +
				" LEFT JOIN artico ON artico.codditt = tabhhcn.codditt AND artico.ar_codart = tabhhcn.tb_codart" +
				" WHERE tabhhcn.codditt = @ditta ORDER BY tabhhcn.tb_codhhcn";
			DbConnection cn = null;
			try
			{
				cn = this.ApriDB(CLE__APP.DBTIPO.GEN);
				if (cn.State != ConnectionState.Open) cn.Open();
				using (DbCommand cmd = cn.CreateCommand())
				{
					cmd.CommandText = strSql;
					DbParameter p = cmd.CreateParameter();
					p.ParameterName = "@ditta";
					p.Value = strDitta;
					cmd.Parameters.Add(p);
					DataTable dtt = new DataTable("TABHHCN");
					using (DbDataAdapter da = this.GetFactory(CLE__APP.DBTIPO.GEN).CreateDataAdapter())
					{
						da.SelectCommand = cmd;
						da.Fill(dtt);
					}
					if (ds == null) ds = new DataSet();
					if (ds.Tables.Contains("TABHHCN")) ds.Tables.Remove("TABHHCN");
					ds.Tables.Add(dtt);
				}
				return true;
			}
			catch (Exception ex)
			{
				object oThis = this;
				throw new NTSException(CLN__STD.GestError(ex, ref oThis, strSql, oApp.InfoError, "", false));
			}
			finally
			{
				if (cn != null) cn.Close();
			}
		}
	}
}

/*
 * Extends the document import from orders so that the rows and the header of the new document
 * carry extra fields read back from the order tables, through the CLHORGNNP helper reached as
 * oClhGnnp. The header step copies load-list fields from TESTORD, and each row step copies fields
 * from the matching MOVORD line, both after the base step succeeds. The footer step first rewrites
 * ec_misura1 on flagged rows so it points at the packaging row before them, then calls the base.
 * Every failure is reported through CLN__STD.GestErr with a false result. An ELIMINACAU entity
 * event deletes a body row, and a wrapper fills TTOLTOMO from a load list.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace SytaVan
{
	public class CLFORGNNP : SytaVan.CLEORGNNP
	{
		#region DICHIARAZIONE DI OGGETTI

		/// <summary>
		/// Cache for oClhGnnp; because it is public, a value assigned directly is returned by the
		/// getter instead of the cast of oCldGnnp.
		/// </summary>
		public CLHORGNNP _oClhGnnp;
        public CLHORGNNP oClhGnnp
        {
            get
            {

                // Reuses the inherited data object as the extended helper; the cast throws if
                // oCldGnnp is not a CLHORGNNP, and a null oCldGnnp leaves the cache null, so the
                // cast is tried again on the next access.
                if (_oClhGnnp == null) _oClhGnnp = (CLHORGNNP)oCldGnnp;
                return _oClhGnnp;
            }
            set { _oClhGnnp = value; }
        }
        #endregion // DICHIARAZIONE DI OGGETTI

        public CLFORGNNP()
		{
		} //CLFORGNNP

		/// <summary>
		/// Runs only when the base row write succeeds; it then finds the source order line from
		/// dtrOld's mn_ key and copies its mo_ fields into the new row. Zero or several matches, a
		/// failed query or an exception turn the result false even though the base step already
		/// succeeded.
		/// </summary>
		public override bool ScriviRigaDocDaImpCli_Pers(ref DataRow dtrNew, ref DataRow dtrOld)
		{

			bool flgRes = base.ScriviRigaDocDaImpCli_Pers(ref dtrNew, ref dtrOld);

			if (flgRes)
			{
				try
				{
                    DataTable dttRecordsetTmp = null;

                    if (oClhGnnp.GetRiga(strDittaCorrente, dtrOld, ref dttRecordsetTmp))
                    {
                        // GetRiga returns true even for an empty result, so the row count is what
                        // decides success here.
                        if (dttRecordsetTmp.Rows.Count == 1)
                        {

                            // The quantity is read before the copies and written back afterwards,
                            // so ec_quant keeps its own value, converted to decimal by NTSCDec.
                            decimal dNS_quant = CLN__STD.NTSCDec(dtrNew["ec_quant"]);
                            dtrNew["ec_codhhcn"] = dttRecordsetTmp.Rows[0]["mo_codhhcn"];
                            dtrNew["ec_hhdescont"] = dttRecordsetTmp.Rows[0]["mo_deshhcn"];
                            dtrNew["ec_hhdisbase"] = dttRecordsetTmp.Rows[0]["mo_hhfldisbase"];
                            dtrNew["ec_hhflrigaconf"] = dttRecordsetTmp.Rows[0]["mo_hhflrigaconf"];
                            dtrNew["ec_quant"] = dNS_quant;

                            flgRes = true;
                        }
                        else
                        {
                            flgRes = false;
                        }
                    }
                    else
                    {
                        flgRes = false;
                    }

                }
				catch (Exception Err)
				{
                    flgRes = false;
                    object oThis = this;
                    CLN__STD.GestErr(Err, ref oThis, "");
				}
			}

			return flgRes;

		} //ScriviRigaDocDaImpCli_Pers

		/// <summary>
		/// Same pattern as the row step at header level: the order header is found by tipork, anno,
		/// serie and numord only, and its td_ load-list fields go into the first row of dttET,
		/// which must already exist.
		/// </summary>
		public override bool SettaTestata(DataRow dtrImpCli)
		{

            bool flgRes = base.SettaTestata(dtrImpCli);

            if (flgRes)
            {
                try
                {
                    DataTable dttRecordsetTmp = null;

                    if (oClhGnnp.GetTestata(strDittaCorrente, dtrImpCli, ref dttRecordsetTmp))
                    {
                        if (dttRecordsetTmp.Rows.Count == 1)
                        {

                            oCleBoll.dttET.Rows[0]["et_codhhtd"] = dttRecordsetTmp.Rows[0]["td_codhhtd"];
                            oCleBoll.dttET.Rows[0]["et_hhprogdis"] = dttRecordsetTmp.Rows[0]["td_hhprogdis"];
                            oCleBoll.dttET.Rows[0]["et_hhseqdis"] = dttRecordsetTmp.Rows[0]["td_hhseqdis"];
                            oCleBoll.dttET.Rows[0]["et_hhannodis"] = dttRecordsetTmp.Rows[0]["td_hhannodis"];
                            oCleBoll.dttET.Rows[0]["et_hhaggcontrop"] = dttRecordsetTmp.Rows[0]["td_hhaggcontrop"];

                            flgRes = true;
                        }
                        else
                        {
                            flgRes = false;
                        }
                    }
                    else
                    {
                        flgRes = false;
                    }

                }
                catch (Exception Err)
                {
                    flgRes = false;
                    object oThis = this;
                    CLN__STD.GestErr(Err, ref oThis, "");
                }
            }

            return flgRes;

        } //SettaTestata

        /// <summary>
        /// Unlike the other overrides, the base is called last, so the base footer logic sees the
        /// rewritten measures and the committed rows; an exception before that point skips the base
        /// call.
        /// </summary>
        public override bool SettaPiede(DataRow dtrImpCli)
		{

            bool flgRes = false;
            int iProgRigaAccInt = 0;
            int iProgMisuraAccInt = 0;

            try
            {

                // Applies only when et_codese is 0 and et_tipork matches PDB_TIPIDOCUMENTO as a
                // Like pattern with case-sensitive binary comparison, so wildcards or character
                // lists can select several document types.
                if (CLN__STD.NTSCInt(oCleBoll.dttET.Rows[0]["et_codese"]) == 0
                    && LikeOperator.LikeString(CLN__STD.NTSCStr(oCleBoll.dttET.Rows[0]["et_tipork"]), ((CLFVEBOLL)oCleBoll).PDB_TIPIDOCUMENTO, CompareMethod.Binary))
                {

                    // Rows are walked in table order and the remembered packaging values carry
                    // over to later rows, so a packaging row must come before the flagged rows it
                    // serves. Example: a packaging row with ec_riga 3 and ec_orriga 7, followed by
                    // a row flagged S with ec_misura1 7, changes that row's ec_misura1 to 3.
                    foreach (DataRow dtrRigaDoc in oCleBoll.dttEC.Rows)
                    {

                        string strFamprod = "";

                        // If the article lookup fails, strFamprod stays empty, and an empty family
                        // then matches an empty or null PDB_FamigliaConfezioni.
                        PDB_vCampo(strDittaCorrente, "artico", "ar_famprod", string.Format("ar_codart = {0}", CLN__STD.CStrSQL(dtrRigaDoc["ec_codart"])), ref strFamprod);

                        // No row is remapped unless all three PDB_ArticoloIVA settings are
                        // non-blank.
                        if (!string.IsNullOrWhiteSpace(((CLFVEBOLL)oCleBoll).PDB_ArticoloIVA04)
                            && !string.IsNullOrWhiteSpace(((CLFVEBOLL)oCleBoll).PDB_ArticoloIVA10)
                            && !string.IsNullOrWhiteSpace(((CLFVEBOLL)oCleBoll).PDB_ArticoloIVA22))
                        {

                            if (string.CompareOrdinal(strFamprod, ((CLFVEBOLL)oCleBoll).PDB_FamigliaConfezioni ?? "") == 0)
                            {
                                iProgRigaAccInt = CLN__STD.NTSCInt(dtrRigaDoc["ec_riga"]);
                                iProgMisuraAccInt = CLN__STD.NTSCInt(dtrRigaDoc["ec_orriga"]);
                            }
                            else
                            {
                                // Both remembered values must be positive, so flagged rows seen
                                // before any packaging row are left unchanged.
                                if (string.CompareOrdinal(CLN__STD.NTSCStr(dtrRigaDoc["ec_hhflrigaconf"]), "S") == 0 &&
                                    iProgRigaAccInt > 0 && iProgMisuraAccInt > 0) // se la riga del documento e la misura sono congruenti
                                {
                                    if (decimal.Compare(CLN__STD.NTSCDec(dtrRigaDoc["ec_misura1"]), iProgMisuraAccInt) == 0)
                                        dtrRigaDoc["ec_misura1"] = iProgRigaAccInt;
                                }

                            }

                        }

                    }

                }

                // Commits every pending change on the body table and marks each row Unchanged,
                // whether or not the remapping ran.
                oCleBoll.dttEC.AcceptChanges();

                flgRes = base.SettaPiede(dtrImpCli);

            }
            catch (Exception Err)
            {
                flgRes = false;
                object oThis = this;
                CLN__STD.GestErr(Err, ref oThis, "");
            }


			return flgRes;

		} //SettaPiede

		/// <summary>
		/// String overload: the read is delegated to the object overload. A null value gives an
		/// empty string and false; any other value is converted by NTSCStr. A failed lookup leaves
		/// sValore as the caller passed it.
		/// </summary>
		public virtual bool PDB_vCampo(string sDitta, string sTabella, string sCampo, string sCondizione, ref string sValore)
		{
			object oValore = null;
			bool flgRes = PDB_vCampo(sDitta, sTabella, sCampo, sCondizione, ref oValore);
			if (flgRes)
			{
				try
				{
					if (oValore == null)
					{
						sValore = "";
						flgRes = false;
					}
					else
					{
						sValore = CLN__STD.NTSCStr(oValore);
						flgRes = true;
					}
				}
				catch (Exception Err)
				{
					object oThis = this;
					CLN__STD.GestErr(Err, ref oThis, "");
					flgRes = false;
				}
			}
			return flgRes;
		} //PDB_vCampo

		/// <summary>
		/// Non-numeric values become 0 but still return true, so a true result does not prove that
		/// the field held a number.
		/// </summary>
		public virtual bool PDB_vCampo(string sDitta, string sTabella, string sCampo, string sCondizione, ref short sValore)
		{
			object oValore = null;
			bool flgRes = PDB_vCampo(sDitta, sTabella, sCampo, sCondizione, ref oValore);
			if (flgRes)
			{
				try
				{
					if (oValore == null)
					{
						sValore = Convert.ToInt16(0);
						flgRes = false;
					}
					else
					{
						if (Microsoft.VisualBasic.CompilerServices.Versioned.IsNumeric(oValore)) {
							sValore = CLN__STD.NTSCShort(oValore);
						}
						else {
							sValore = 0;
						}
						flgRes = true;
					}
				}
				catch (Exception Err)
				{
					object oThis = this;
					CLN__STD.GestErr(Err, ref oThis, "");
					flgRes = false;
				}
			}
			return flgRes;
		} //PDB_vCampo

		/// <summary>
		/// Same rules as the short overload: null gives 0 and false, and a non-numeric value gives
		/// 0 and true.
		/// </summary>
		public virtual bool PDB_vCampo(string sDitta, string sTabella, string sCampo, string sCondizione, ref decimal sValore)
		{
			object oValore = null;
			bool flgRes = PDB_vCampo(sDitta, sTabella, sCampo, sCondizione, ref oValore);
			if (flgRes)
			{
				try
				{
					if (oValore == null)
					{
						sValore = 0;
						flgRes = false;
					}
					else
					{
						if (Microsoft.VisualBasic.CompilerServices.Versioned.IsNumeric(oValore))sValore = CLN__STD.NTSCDec(oValore);
						else {
							sValore = 0;
						}
						flgRes = true;
					}
				}
				catch (Exception Err)
				{
					object oThis = this;
					CLN__STD.GestErr(Err, ref oThis, "");
					flgRes = false;
				}
			}
			return flgRes;
		} //PDB_vCampo

		/// <summary>
		/// Reads sTabella filtered by sCondizione and returns sCampo only when exactly one row
		/// comes back; zero or several rows return false and leave oValore as passed. sCondizione
		/// is passed on unchanged, so callers quote the values in it themselves, as SettaPiede does
		/// with CStrSQL.
		/// </summary>
		public virtual bool PDB_vCampo(string sDitta, string sTabella, string sCampo, string sCondizione, ref object oValore)
		{

			bool flgRes = false;
			DataSet dstDati = null;


			try
			{

                oCldGnnp.LeggiTabellaSemplice(sDitta, sTabella, ref dstDati, false, sCondizione);
                if (dstDati.Tables[0].Rows.Count == 1)
                {
                    oValore = dstDati.Tables[0].Rows[0][sCampo];
                    flgRes = true;
                }

            }
			catch (Exception Err)
			{
                flgRes = false;
                object oThis = this;
                CLN__STD.GestErr(Err, ref oThis, "");
			}

            return flgRes;

		} //PDB_vCampo

        /// <summary>
        /// TipoEvento may hold several events separated by '|', and each is identified by its first
        /// 10 characters. For ELIMINACAU, e.Message must split into exactly two parts, and only the
        /// first, the ec_riga to delete, is used: for example "5|x" deletes the row with ec_riga 5.
        /// </summary>
        public override void GestisciEventiEntityBE(object sender, ref NTSEventArgs e)
        {
            
            try
            {

                // This return sits inside the try, so a trimmed event type shorter than 10
                // characters is not passed to the base handler.
                if (e.TipoEvento.Trim().Length < 10) return;

                string[] sEventi = e.TipoEvento.Split('|');

                for (int n = 0; n <= (sEventi.Length - 1); n++)
                {
                    string sNomeEvento = sEventi[n].Substring(0, 10);

                    if (string.CompareOrdinal(sNomeEvento, "ELIMINACAU") == 0)
                    {
                        string[] sKey = e.Message.Split('|');

                        if (sKey.Length == 2)
                        {
                            int riga = CLN__STD.NTSCInt(sKey[0]);

                            // Only the first row with that ec_riga is handled; the breaks matter
                            // because deleting a row shifts the indexes of the rows after it.
                            for (int i = 0; i <= ( oCleBoll.dttEC.Rows.Count - 1); i++)
                            {
                                if (CLN__STD.NTSCInt(oCleBoll.dttEC.Rows[i]["ec_riga"]) == riga)
                                {

                                    // CorpoTestPreCancella can veto the deletion; the row is then
                                    // kept and the search stops.
                                    if (!oCleBoll.CorpoTestPreCancella(i))
                                    {
                                        break; // esco dal ciclo
                                    }

                                    oCleBoll.dttEC.Rows[i].Delete();
                                    // Calling AcceptChanges after Delete removes the row from
                                    // dttEC instead of leaving it in the Deleted state.
                                    oCleBoll.dttEC.AcceptChanges();

                                    break; // esco dal ciclo

                                }
                            }

                        }

                    }
                }

            }
            catch (Exception Err)
            {
                object oThis = this;
                CLN__STD.GestErr(Err, ref oThis, "");
            }

            // Reached after success or after a handled exception, so the base handler also sees
            // ELIMINACAU events.
            base.GestisciEventiEntityBE(sender, ref e);

        } //GestisciEventiEntityBE

        /// <summary>
        /// Fills TTOLTOMO for the orders of the load list with this number and year under the
        /// inherited key lIITTOltomo. The helper's boolean result is discarded, so callers learn of
        /// a failure only through GestErr.
        /// </summary>
        public virtual void OrdiniDaDistintaDiCarico(int DistintaDiCarico, int AnnoDistintaDiCarico)
        {
            try
            {
                oClhGnnp.OrdiniDaDistintaDiCarico(strDittaCorrente, DistintaDiCarico, AnnoDistintaDiCarico, lIITTOltomo);
            }
            catch (Exception Err)
            {
                object oThis = this;
                CLN__STD.GestErr(Err, ref oThis, "");
            }
        }

    }
}

/*
 * Extends the inherited form's query building by appending extra filter conditions when the
 * integration parameter holds a pipe-separated value; the other overrides only call the base
 * class.
 */
using System;
using System.Data.SqlTypes;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Data.Common;
using System.Windows.Forms;


namespace SytaVan {
	public class FROMGHLAR: FRMMGHLAR {
		public FROMGHLAR() {}
		

		public override void InitializeComponent() {
			base.InitializeComponent();
			}
		

		public override void InitControls() {
			base.InitControls();
			}
		

		public override void BindControls() {
			base.BindControls();
			}
		

		public override bool CreaQuery(ref string strQuery) {
			bool bRet = false;
			bRet = base.CreaQuery(ref strQuery);
			// Filters are added only when the base build succeeded, and the base result is
			// returned unchanged even if this step throws.
			if (bRet) {
				try {
					// Empty, "S" and "N" add no filter; any other value is read as "first|second".
					if (Operators.CompareString(CLN__STD.NTSCStr(oParam.strIntegr), "", false) != 0 && Operators.CompareString(CLN__STD.NTSCStr(oParam.strIntegr), "S", false) != 0 && Operators.CompareString(CLN__STD.NTSCStr(oParam.strIntegr), "N", false) != 0) {
						string[] S = CLN__STD.NTSCStr(oParam.strIntegr).Split(Convert.ToChar("|"));
						if (Operators.CompareString(S[0], "", false) > 0) {
						
							strQuery = (strQuery) + "§" + (SetPA("ar_hhcodcategoria")) + " IN (" + (FormatRptSql(S[0]).Trim().Replace(",", "'" + "," + "'").Replace(" ", "")) + ")";
						}
						// The second condition is added only when there are exactly two parts, so
						// "A|B|C" adds only the first.
						if (S.Length == 2) {
							if (Operators.CompareString(S[1], "", false) > 0) {
							
								strQuery = (strQuery) + "§" + (SetPA("ar_hhcodstatofisico")) + " = " + (FormatRptSql(S[1].Trim()));
							}
						}
					}
				}
				catch( Exception ex )
				{
					object objForm = this;
					CLN__STD.GestErr(ex, ref objForm, "");
				}
			}
			return bRet;
		}
		
	}
}

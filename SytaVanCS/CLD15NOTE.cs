using System;

namespace SytaVan
{
	/// <summary>
	/// Data class of the account notes (BD15NOTE, used by CLE15NOTE): the notes of HHNOTEC are read,
	/// given their defaults and written through the generic table members of CLD__BASE
	/// (LeggiTabellaSemplice, SetTableDefaultValueFromDB, ValCodiceDb on ANAGRAC), which CLE15NOTE
	/// calls on it. Written for CLE15NOTE, which casts its data object to it.
	/// </summary>
	public class CLD15NOTE : CLD__BASE
	{
	}
}

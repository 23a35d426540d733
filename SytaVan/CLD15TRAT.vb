''' <summary>
''' Data class of the member deductions/refunds (BD15TRAT, used by CLE15TRAT over HHTRATTENUTE):
''' CLE15TRAT calls only the table members of CLD__BASE (LeggiTabellaSemplice,
''' SetTableDefaultValueFromDB, ValCodiceDb, ScriviTabellaSemplice through Salva). Written for
''' CLE15TRAT, which casts its data layer to it.
''' </summary>
Public Class CLD15TRAT
    Inherits CLD__BASE
End Class

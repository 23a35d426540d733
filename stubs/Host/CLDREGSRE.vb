' Stand-in for the host's standard class CLDREGSRE: the data object of the quick sales
' registration (CLEREGSRE); its reads and writes are those of CLD__BASE.
Public Class CLDREGSRE
    Inherits CLD__BASE
End Class

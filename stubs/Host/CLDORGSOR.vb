' Stand-in for the host's standard class CLDORGSOR: the data object of the orders (CLEORGSOR);
' its reads and writes are those of CLD__BASE.
Public Class CLDORGSOR
    Inherits CLD__BASE
End Class

' Stand-in for the host's standard class CLDORGNNP: the data object of the generation of delivery
' notes from orders (CLEORGNNP); its reads and writes are those of CLD__BASE.
Public Class CLDORGNNP
    Inherits CLD__BASE
End Class

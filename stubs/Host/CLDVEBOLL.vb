' Stand-in for the host's standard class CLDVEBOLL: the data object of the sales and warehouse
' documents (CLEVEBOLL); its reads and writes are those of CLD__BASE.
Public Class CLDVEBOLL
    Inherits CLD__BASE
End Class

' Stand-in for the host's standard class CLDVEGNBF: the data object of the generation of delivery
' notes and invoices; its reads and writes are those of CLD__BASE. The project's CLHVEGNBF
' customises it (the host creates CLHVEGNBF for BDVEGNBF/CLDVEGNBF).
Public Class CLDVEGNBF
    Inherits CLD__BASE
End Class

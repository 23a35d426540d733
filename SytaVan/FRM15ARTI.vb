' Declares one part of a class derived from FRM__CHIL, holding a component container and public
' fields.
Imports SytaVan.CLN__STD

Partial Public Class FRM15ARTI
    Inherits FRM__CHIL

    Private components As System.ComponentModel.IContainer

    Public oCleArti As CLEMGARTI
    Public oCallParams As CLE__CLDP
    Public strICSCodart As String
    Public bServer As Boolean

End Class

' Stand-in for the enums of BusinessFile.FatturaElettronica_1._1 (outside library): only the values
' CLD15COFA uses.
Namespace BusinessFile.FatturaElettronica_1._1

    Public Enum TipoDocumentoEnum
        TD01
    End Enum

    Public Enum RegimeFiscaleEnum
        RF01
    End Enum

    Public Enum ModalitaPagamentoEnum
        MP04
    End Enum
End Namespace

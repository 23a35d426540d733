' Stand-in for BusinessFile.FatturaElettronica_1._1.Fattura (outside library, not in the repo): the
' electronic invoice that CLD15COFA fills and writes. Only the members it uses; its parts are
' nested here. ScriviXML writes the invoice as XML (XmlSerializer) into the file named.
Imports System.IO
Imports System.Xml.Serialization

Namespace BusinessFile.FatturaElettronica_1._1

    Public Class Fattura
        Public DatiTrasmissioneFT As New DatiTrasmissione
        Public CedentePrestatoreFT As New Soggetto
        Public CessionarioCommittenteFT As New Soggetto
        Public SoggettoEmittente As String
        Public DatiGeneraliFT As New DatiGenerali
        Public DatiBeniServiziFT As New DatiBeniServizi
        ''' <summary>One payment block, with one payment line, ready to be filled.</summary>
        Public DatiPagamentoFT As New List(Of DatiPagamento) From {New DatiPagamento}

        Public Class IdFiscale
            Public IdPaese As String
            Public IdCodice As String
        End Class

        Public Class DatiTrasmissione
            Public IdTrasmittente As New IdFiscale
            Public ProgressivoInvio As String
            Public CodiceDestinatario As String
            Public PECDestinatario As String
        End Class

        Public Class Anagrafica
            Public IdFiscaleIVA As New IdFiscale
            Public CodiceFiscale As String
            Public Denominazione As String
            Public RegimeFiscale As RegimeFiscaleEnum
        End Class

        Public Class Indirizzo
            Public Indirizzo As String
            Public NumeroCivico As String
            Public CAP As String
            Public Comune As String
            Public Provincia As String
            Public Nazione As String
        End Class

        Public Class Soggetto
            Public DatiAnagrafici As New Anagrafica
            Public Sede As New Indirizzo
        End Class

        Public Class DatiGeneraliDocumento
            Public TipoDocumento As TipoDocumentoEnum
            Public DataFattura As Date
            Public Numero As String
            Public ImportoTotaleDocumento As Decimal
            Public Causale As New List(Of String)
        End Class

        Public Class DatiGenerali
            Public DatiGeneraliDocumentoFT As New DatiGeneraliDocumento
        End Class

        Public Class DatiBeniServizi
            Public DettaglioLineeFT As New List(Of DettaglioFattura)
            Public DatiRiepilogoFT As New List(Of DatiRiepilogo)
        End Class

        Public Class DettaglioPagamentoFT
            Public ModalitaPagamento As ModalitaPagamentoEnum
            Public ImportoPagamento As Decimal
        End Class

        Public Class DatiPagamento
            Public CondizioniPagamento As String
            Public DettaglioPagamento As New List(Of DettaglioPagamentoFT) From {New DettaglioPagamentoFT}
        End Class

        ''' <summary>Writes the invoice as XML into strFile; True when written.</summary>
        Public Function ScriviXML(ByVal strFile As String) As Boolean
            Using sw As New StreamWriter(strFile)
                Dim xs As New XmlSerializer(GetType(Fattura))
                xs.Serialize(sw, Me)
            End Using
            Return True
        End Function
    End Class
End Namespace

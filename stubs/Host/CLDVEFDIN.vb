' Stand-in for the host's standard class CLDVEFDIN: the data object of the deferred invoices (an
' invoice grouping delivery notes, ELENCODDT). The project's CLHVEFDIN customises the two steps
' below: after the delivery notes of a saved invoice are updated, and after an invoice is deleted.
Imports System.Data.Common

Public Class CLDVEFDIN
    Inherits CLD__BASE

    ''' <summary>Step of the invoice's saving that updates its delivery notes (none kept here).</summary>
    Public Overridable Function SalvaDocumentoAggiornaBoll(ByRef ds As DataSet, ByVal bConsentiModifCodPagaSc As Boolean, ByVal bNoUpdateTipobf As Boolean,
                                                           ByRef dbConn As DbConnection, ByVal bCa2 As Boolean, ByVal bConsentiModifFlspinc As Boolean,
                                                           ByVal bSostituisciCodicePagamento As Boolean, ByVal bStornaDDTResoForn As Boolean) As Boolean
        Return True
    End Function

    ''' <summary>Deletes the invoice strTipoDoc/nAnno/strSerie/lNumdoc (TESTMAG, MOVMAG).</summary>
    Public Overridable Function CancellaDocumento(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer, ByVal strSerie As String,
                                                  ByVal lNumdoc As Integer, ByVal strState As String, ByRef dbConn As DbConnection, ByVal bCa2 As Boolean,
                                                  ByVal lIITtkeys As Integer, ByRef ds As DataSet) As Boolean
        HostDati.Cancella("TESTMAG", "tm_", "numdoc", strDitta, strTipoDoc, nAnno, strSerie, lNumdoc)
        HostDati.Cancella("MOVMAG", "mm_", "numdoc", strDitta, strTipoDoc, nAnno, strSerie, lNumdoc)
        Return True
    End Function
End Class

' Reads the MOVPRB row with document type 'W' that matches the company and the year, series,
' number and row of a given DataRow, and returns it in the ByRef table.
Imports System
Imports SytaVan.CLN__STD
Imports SytaVan.CLDVEGNBF

Public Class CLHVEGNBF
   Inherits CLDVEGNBF

#Region "Public Methods"

   ''' <Summary>
   ''' metodo per leggere il carrello x cancellare con il tsk di update
   ''' </Summary>
   Public Overridable Function GetRiga(ByVal strDitta As String _
                           , ByVal dtrRigaPre As DataRow _
                           , ByRef dttTmp As DataTable) As Boolean

      Dim blnValoriRit As Boolean = False
      Dim strSQL As String = ""

      Try

         ' The company and series are quoted with CStrSQL, and the numeric keys are added with
         ' NTSCStr, so dtrRigaPre must hold mm_anno, mm_serie, mm_numdoc and mm_riga.
         strSQL = " SELECT MOVPRB.* FROM MOVPRB" & _
                  " WHERE MOVPRB.codditt = " & CStrSQL(strDitta)

         strSQL += " AND mm_tipork = 'W'"
         strSQL += " AND mm_anno = " & NTSCStr(dtrRigaPre("mm_anno"))
         strSQL += " AND mm_serie = " & CStrSQL(dtrRigaPre("mm_serie"))
         strSQL += " AND mm_numdoc = " & NTSCStr(dtrRigaPre("mm_numdoc"))
         strSQL += " AND mm_riga = " & NTSCStr(dtrRigaPre("mm_riga"))

         dttTmp = OpenRecordset(strSQL)
         ' The result is True once the query runs, even if the table is empty.
         blnValoriRit = True

      Catch ex As Exception
         ' Errors are rethrown with the SQL text, so False is never returned.
         Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
      End Try

      Return blnValoriRit

   End Function
#End Region

End Class

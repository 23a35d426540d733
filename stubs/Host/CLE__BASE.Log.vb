' Stand-in for the host's entity base class CLE__BASE, its job log: a text file a long job writes
' its lines to (LogStart, LogWrite, LogStop), that the form opens afterwards when LogError is set.
Imports System.IO

Partial Public Class CLE__BASE
    ''' <summary>The log file of the last LogStart.</summary>
    Public LogFileName As String = ""
    ''' <summary>True when a line written since LogStart was an error.</summary>
    Public LogError As Boolean = False

    ''' <summary>Starts the log of program strProg in the application's folder, headed by strTitolo.</summary>
    Public Function LogStart(ByVal strProg As String, ByVal strTitolo As String) As Boolean
        Try
            Dim strDir As String = If(oApp IsNot Nothing, oApp.Dir, Path.GetTempPath())
            LogFileName = Path.Combine(strDir, strProg & ".log")
            LogError = False
            File.WriteAllText(LogFileName, Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & strTitolo & vbCrLf)
            Return True
        Catch ex As Exception
            LogFileName = ""
            Return False
        End Try
    End Function

    ''' <summary>Writes a line to the log (bErrore: the line reports an error).</summary>
    Public Sub LogWrite(ByVal strTesto As String, ByVal bErrore As Boolean)
        If bErrore Then LogError = True
        If LogFileName = "" Then Return
        File.AppendAllText(LogFileName, strTesto & vbCrLf)
    End Sub

    ''' <summary>Ends the log.</summary>
    Public Sub LogStop()
        If LogFileName = "" Then Return
        File.AppendAllText(LogFileName, Now.ToString("dd/MM/yyyy HH:mm:ss") & If(LogError, " fine (con errori)", " fine") & vbCrLf)
    End Sub
End Class

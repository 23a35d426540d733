' Forwards file-transfer calls (put, ls, dir, get, getlog) to a WCF client for either the test or
' the production service. The constructor chooses the environment once, and every later call goes
' to the client it created. InviaFile uploads a local signed file through put. ElaboraFileEsito
' and ElaboraFileRisposta take the reverse path: they download a file with get, extract its
' content, write it to a local path, and scan it line by line for "IE815" records or the user's
' own section. Dispose closes whichever client exists.
Imports Accise.Libreria.TelematicoProva
Imports Accise.Libreria.TelematicoReale
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.ServiceModel

Friend Class cServiziDogane
    Implements IDisposable

#Region "Proprietà"

#Region "Costanti"
    Private Const wTrusted As Boolean = False
    Private wsProva As TelematicoProva.TelematicoFtpWsBindingImplClient
    Private wsReale As TelematicoReale.TelematicoFtpWsBindingImplClient
    ''' <summary>
    ''' Set only in the constructor; each forwarding method tests it to choose wsReale or wsProva,
    ''' so it always matches the single client that was instantiated.
    ''' </summary>
    Private _wUsaAmbienteReale As Boolean
#End Region
#End Region

#Region "Costanti"
    ' ===========================================================================
    ' COSTANTI
    ' ===========================================================================
    Private ReadOnly ATTESA_INVIO As Integer = 2000
#End Region

    Dim fd As cFirmaDigitale = New cFirmaDigitale

#Region "Sub New/Dispose"

    ''' <summary>
    ''' Uses the test environment, because the third argument is fixed to False.
    ''' </summary>
    Public Sub New(ByVal UtenteTelematico As String, ByVal PasswordTelematico As String)
        Me.New(UtenteTelematico, PasswordTelematico, False)
    End Sub

    ''' <summary>
    ''' Creates only the client for the chosen environment and leaves the other field Nothing. User
    ''' name and password are set on ClientCredentials, so they travel with every call made through
    ''' that client.
    ''' </summary>
    Public Sub New(ByVal UtenteTelematico As String, ByVal PasswordTelematico As String, ByVal bUsaAmbienteReale As Boolean)

        Dim cc As New CredentialCache

        _wUsaAmbienteReale = bUsaAmbienteReale

        If bUsaAmbienteReale = True Then
            wsReale = New TelematicoReale.TelematicoFtpWsBindingImplClient()
            wsReale.ClientCredentials.UserName.UserName = UtenteTelematico
            wsReale.ClientCredentials.UserName.Password = PasswordTelematico
        Else
            wsProva = New TelematicoProva.TelematicoFtpWsBindingImplClient()
            wsProva.ClientCredentials.UserName.UserName = UtenteTelematico
            wsProva.ClientCredentials.UserName.Password = PasswordTelematico
        End If

    End Sub

    ''' <summary>
    ''' Passes both fields because either one may be Nothing, and ChiudiClient ignores Nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ChiudiClient(wsReale)
        ChiudiClient(wsProva)
        wsReale = Nothing
        wsProva = Nothing
    End Sub

    ''' <summary>
    ''' Close on a Faulted WCF object throws, so a faulted client is aborted instead. If Close
    ''' itself throws, the catch still tears the channel down with Abort.
    ''' </summary>
    Private Shared Sub ChiudiClient(ByVal client As ICommunicationObject)
        If client Is Nothing Then Return
        Try
            If client.State = CommunicationState.Faulted Then
                client.Abort()
            Else
                client.Close()
            End If
        Catch
            client.Abort()
        End Try
    End Sub

#End Region


#Region "Funzioni per tramite file"

    ''' <summary>
    ''' Returns the service's reply string unchanged. It then blocks the calling thread for
    ''' ATTESA_INVIO (2000 ms), so each upload takes at least two seconds more than the service
    ''' call.
    ''' </summary>
    Public Function put(ByVal fileMsg_Content As Byte(), ByVal fileMsg_Nome As String) As String
        Dim sResPut As String = ""

        If _wUsaAmbienteReale = True Then
            sResPut = wsReale.put(fileMsg_Content, fileMsg_Nome)
        Else
            sResPut = wsProva.put(fileMsg_Content, fileMsg_Nome)
        End If

        Thread.Sleep(ATTESA_INVIO)

        Return sResPut

    End Function

    ''' <summary>
    ''' Forwards the pattern and returns the service's raw string without parsing it.
    ''' </summary>
    Public Function ls(ByVal pattern As String) As String
        Dim wRes As String = ""

        If _wUsaAmbienteReale = True Then
            wRes = wsReale.ls(pattern)
        Else
            wRes = wsProva.ls(pattern)
        End If

        Return wRes
    End Function

    ''' <summary>
    ''' Same forwarding as ls, but through the service's dir operation.
    ''' </summary>
    Public Function dir(ByVal pattern As String) As String
        Dim wRes As String = ""


        If _wUsaAmbienteReale = True Then
            wRes = wsReale.dir(pattern)
        Else
            wRes = wsProva.dir(pattern)
        End If


        Return wRes
    End Function

    ''' <summary>
    ''' Returns whatever the service sends, which may be Nothing or empty; both callers below check
    ''' for either case.
    ''' </summary>
    Public Function [get](ByVal fileName As String) As Byte()
        Dim wRes As Byte()
        If _wUsaAmbienteReale = True Then
            wRes = wsReale.get(fileName)
        Else
            wRes = wsProva.get(fileName)
        End If

        Return wRes
    End Function

    ''' <summary>
    ''' Decodes the log bytes with the process's default encoding. A Nothing or zero-length response
    ''' yields "" rather than Nothing.
    ''' </summary>
    Public Function getlog() As String
        Dim wRes As String = ""
        If _wUsaAmbienteReale = True Then
            Dim w As Byte() = wsReale.getlog()
            If w IsNot Nothing Then
                If w.Length > 0 Then
                    wRes = Encoding.Default.GetString(w)
                End If
            End If
        Else
            Dim w As Byte() = wsProva.getlog()
            If w IsNot Nothing Then
                If w.Length > 0 Then
                    wRes = Encoding.Default.GetString(w)
                End If
            End If
        End If

        Return wRes
    End Function

#End Region

#Region "Funzioni per messaggi base"

    ''' <summary>
    ''' Returns True only if the last IE815 line scanned has "P" at index 50. In that case esito
    ''' holds the 21 characters starting at index 90. A non-P IE815 line appends "ESITO: " plus the
    ''' whole line and sets the result to False. Every failure path returns False with a message in
    ''' esito instead of throwing.
    ''' </summary>
    Public Function ElaboraFileEsito(ByVal NomeFlussoP7M_ESITO As String, ByVal NomeCompletoFlusso_ESITO As String, ByVal CodiceUtente As String, ByRef esito As String) As Boolean

        Dim lRet As Boolean = False
        ' Cleared first because the non-P branch appends to esito with &= rather than replacing
        ' it.
        esito = ""

        Try

            Dim valGet As Byte() = Me.[get](NomeFlussoP7M_ESITO)

            If valGet IsNot Nothing AndAlso valGet.Length > 0 Then

                ' ricevuto in formato PKCS#7 e lo leggo

                Dim fileFlussoLineareByte As Byte() = fd.LeggiFirmatoDigitaleInByte(valGet)

                ' FileMode.Create overwrites any existing file at NomeCompletoFlusso_ESITO. The
                ' scan below then reads the content back from that file, not from memory.
                If fileFlussoLineareByte IsNot Nothing AndAlso fileFlussoLineareByte.Length > 0 Then

                    ' lo rendo disponibile a livello di file

                    Using fsFlusso As New FileStream(NomeCompletoFlusso_ESITO, FileMode.Create)
                        fsFlusso.Write(fileFlussoLineareByte, 0, fileFlussoLineareByte.Length)
                        fsFlusso.Close()
                    End Using

                    ' Ho il file esito del flusso, localmente e lo leggo.

                    Using sr As New StreamReader(NomeCompletoFlusso_ESITO)
                        ' The condition is checked after each pass, so the body runs at least once
                        ' even for a single-line file.
                        Do
                            Dim line As String = sr.ReadLine()

                            ' controllo ogni riga del file per vedere se c'è un messaggio
                            If line.StartsWith("IE815") Then

                                ' Example: a line with "P" as its 51st character gives esito =
                                ' characters 91 to 111, i.e. Substring(90, 21).
                                If line.Substring(50, 1) = "P" Then
                                    esito = line.Substring(90, 21)
                                    lRet = True
                                Else
                                    esito &= "ESITO: " & line
                                    lRet = False
                                End If


                            End If

                            ' ReadToEnd consumes the rest of the stream, so EndOfStream becomes
                            ' true and the loop ends. esito is replaced by that remaining text,
                            ' but lRet keeps whatever the IE815 lines set.
                            If line.StartsWith(CodiceUtente) Then
                                ' A partire da questa riga, c'e' il flusso dell'utente. Quindi lo salto
                                esito = sr.ReadToEnd()
                            End If

                        Loop While Not sr.EndOfStream

                    End Using

                Else
                    lRet = False
                    esito = "Errore nella decodifica del file esito. Controllare sul sito dell'Agenzia."
                End If

            Else
                lRet = False
                esito = "Errore nella lettura del file esito. Controllare sul sito dell'Agenzia."
            End If

        Catch ex As Exception
            ' Any exception, including local file I/O errors, becomes False with the exception
            ' message appended.
            lRet = False
            esito = "Errore nell'elaborazione del file esito. Controllare sul sito dell'Agenzia. " & ex.Message
        End Try
        Return lRet

    End Function

    ''' <summary>
    ''' Follows the same download, extract, write and scan sequence as ElaboraFileEsito, but returns
    ''' the message itself. Success and failure are distinguished only by the text: 21 characters
    ''' from index 90 on a "P" line, "RISPOSTA: " plus the line otherwise, or an error sentence.
    ''' </summary>
    Public Function ElaboraFileRisposta(ByVal NomeFlussoP7M_RISPOSTA As String, ByVal NomeCompletoFlusso_RISPOSTA As String, ByVal CodiceUtente As String) As String

        Dim msg As String = ""

        Try
            Dim valGet As Byte() = Me.[get](NomeFlussoP7M_RISPOSTA)

            If valGet IsNot Nothing AndAlso valGet.Length > 0 Then
                ' ricevuto in formato PKCS#7 e lo leggo
                Dim fileFlussoLineareByte As Byte() = fd.LeggiFirmatoDigitaleInByte(valGet)
                If Not fileFlussoLineareByte Is Nothing AndAlso fileFlussoLineareByte.Length > 0 Then
                    ' lo rendo disponibile a livello di file
                    Using fsFlusso As New FileStream(NomeCompletoFlusso_RISPOSTA, FileMode.Create)
                        fsFlusso.Write(fileFlussoLineareByte, 0, fileFlussoLineareByte.Length)
                        fsFlusso.Close()
                    End Using

                    ' Ho il file risposta del flusso, localmente e lo leggo.

                    Using sr As New StreamReader(NomeCompletoFlusso_RISPOSTA)
                        Do
                            Dim line As String = sr.ReadLine()

                            ' controllo ogni riga del file per vedere se c'è un messaggio
                            If line.StartsWith("IE815") Then

                                ' The same fixed positions as in ElaboraFileEsito: index 50 holds
                                ' the flag, and index 90 starts the 21-character value.
                                If line.Substring(50, 1) = "P" Then
                                    msg = line.Substring(90, 21)
                                Else
                                    msg &= "RISPOSTA: " & line
                                End If

                            End If

                            If line.StartsWith(CodiceUtente) Then
                                ' A partire da questa riga, c'e' il flusso dell'utente. Quindi lo salto
                                msg = (sr.ReadToEnd())
                            End If

                        Loop While Not sr.EndOfStream

                    End Using

                Else
                    msg = "Errore nella decodifica del file risposta. Controllare sul sito dell'Agenzia."
                End If

            Else
                msg = "Errore nella lettura del file risposta. Controllare sul sito dell'Agenzia."
            End If

        Catch ex As Exception
            msg = "Errore nell'elaborazione del file risposta. Controllare sul sito dell'Agenzia. " & ex.Message
        End Try
        Return msg

    End Function


    ''' <summary>
    ''' Reads the whole local file into memory and uploads it under the name NomeFlussoP7M. Returns
    ''' put's reply, or "" when nothing was sent.
    ''' </summary>
    Public Function InviaFile(ByVal NomeFlussoP7M As String, ByVal NomeCompletoFlussoP7M As String) As String

        Dim lRes As String = ""

        Try

            ' Eseguo la lettura del file a livello di sistema operativo.
            ' Ricordarsi di firmare il file nel percorso indicato

            Using sr As New StreamReader(NomeCompletoFlussoP7M)

                Dim FileP7M As IO.FileInfo = New IO.FileInfo(NomeCompletoFlussoP7M)

                Using objFileStream As IO.FileStream = FileP7M.OpenRead()

                    ' The upper bound Length - 1 gives exactly Length elements; a 1024-byte file
                    ' gets indices 0 to 1023.
                    Dim objByteArray(CInt(FileP7M.Length - 1)) As Byte
                    Dim objUTF8Encoding As New UTF8Encoding(True)

                    ' Sends only when a single Read fills the whole array; a shorter read leaves
                    ' lRes as "" and nothing is uploaded.
                    If objFileStream.Read(objByteArray, 0, objByteArray.Length) = FileP7M.Length Then
                        lRes = Me.put(objByteArray, NomeFlussoP7M)

                    End If
                End Using

            End Using


        Catch ex As Exception
            ' Missing files and service errors raised by put come back as a message string rather
            ' than as an exception.
            lRes = "Errore nell'invio del file al sito dell'Agenzia. " & ex.Message
        End Try

        Return lRes

    End Function

#End Region

End Class

' Shared helper routines: finding report files with a per-user override, reading and writing
' line-based text files, padding fixed-width fields, quoting SQL literals, showing and logging
' messages, and signing then uploading a file through cServiziDogane. Every Messaggio overload
' ends in the seven-argument one, which alone writes the application log; Errore builds a
' diagnostic text and goes through that path. InviaFlusso only does work when the signed file
' named by cNomeFlusso already exists, so FirmaFlusso (or another signer) must run first.
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms

Public Class Funzioni

    Public Shared Function ComponiNomeReport(ByVal vCartella As String, ByVal vReport As String) As String
        'Cerco prima nella cartella che porta il nomeutente, poi in generale
        Dim NomeReport As String = ""
        Dim Percorso As String = ""
        Dim Utente As String = ""

        vReport = vReport.ToLower
        If Not vReport.EndsWith(".rpt") Then vReport = vReport & ".rpt"

        Utente = My.User.Name
        ' My.User.Name can carry a domain prefix; only the part after the last backslash is used
        ' as the folder name.
        If Utente.Contains("\") Then Utente = Utente.Substring(Utente.LastIndexOf("\") + 1)

        Percorso = System.IO.Path.Combine(vCartella, Utente)
        Percorso = System.IO.Path.Combine(Percorso, vReport)
        If System.IO.File.Exists(Percorso) Then
            NomeReport = Percorso
        Else
            Percorso = System.IO.Path.Combine(vCartella, vReport)
            If System.IO.File.Exists(Percorso) Then NomeReport = Percorso
        End If

        ' The warning is already shown here, so callers only need to test the result for "".
        If NomeReport = "" Then MessageBox.Show("Il report " & vReport & " non esiste.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Return NomeReport

    End Function

    ''' <summary>
    ''' Prints through Notepad's /P switch. Shell returns without waiting for printing to finish,
    ''' and a missing file is ignored without any message.
    ''' </summary>
    Public Shared Sub InviaAStampante(ByVal NomeFile As String)

        If System.IO.File.Exists(NomeFile) Then
            Shell("NOTEPAD.EXE /P """ & NomeFile & """", AppWinStyle.MinimizedFocus)
        End If

    End Sub

    ''' <summary>
    ''' Loads every line of Percorso\NomeFile into ArrayRighe and returns True only if the file
    ''' exists, has at least one line and was read without an exception. In every other case the
    ''' array is left as a single element holding Nothing. The folder is created if it does not
    ''' exist.
    ''' </summary>
    Public Shared Function LeggiFileScarico(ByVal Percorso As String, ByVal NomeFile As String, ByRef ArrayRighe() As String) As Boolean

        Dim Riuscito As Boolean = False
        ReDim ArrayRighe(0)
        Dim nRighe As Integer
        Dim sRiga As String

        If Not System.IO.Directory.Exists(Percorso) Then System.IO.Directory.CreateDirectory(Percorso)

        NomeFile = System.IO.Path.Combine(Percorso, NomeFile)

        If System.IO.File.Exists(NomeFile) Then
            Try
                Using StIn As New System.IO.StreamReader(NomeFile)
                    If Not StIn.EndOfStream Then
                        Do While Not StIn.EndOfStream
                            sRiga = StIn.ReadLine
                            ' The array grows by one element per line, so it ends with exactly as
                            ' many elements as lines read.
                            ReDim Preserve ArrayRighe(nRighe)
                            ArrayRighe(nRighe) = sRiga
                            nRighe = nRighe + 1
                        Loop
                        StIn.Close()
                        Riuscito = True
                    End If
                End Using
            Catch ex As Exception
                ' Read errors are shown to the user rather than thrown, and the function then
                ' returns False.
                MsgBox(ex.Message)
            End Try
        End If

        LeggiFileScarico = Riuscito

    End Function

    ''' <summary>
    ''' Rewrites Percorso\NomeFile from scratch with one line per array element, after making sure
    ''' the folder and its BACKUP subfolder exist.
    ''' </summary>
    Public Shared Sub ScriviFileCarico(ByVal Percorso As String, ByVal NomeFile As String, ByVal ArrayRighe() As String)

        If Not System.IO.Directory.Exists(Percorso) Then System.IO.Directory.CreateDirectory(Percorso)
        If Not System.IO.Directory.Exists(System.IO.Path.Combine(Percorso, "BACKUP")) Then System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Percorso, "BACKUP"))

        NomeFile = System.IO.Path.Combine(Percorso, NomeFile)

        If System.IO.File.Exists(NomeFile) Then
            System.IO.File.Delete(NomeFile)
        End If

        Dim i As Integer

        Using objWriter As System.IO.TextWriter = System.IO.File.CreateText(NomeFile)
            For i = 0 To UBound(ArrayRighe)
                ' Only these lowercase accented letters and the degree sign are replaced, e.g.
                ' "città n°3" becomes "citta n 3"; uppercase accented letters pass through. The
                ' cleaned text is stored back into the caller's array, so the caller sees the
                ' changed elements.
                ArrayRighe(i) = Replace(ArrayRighe(i), "à", "a")
                ArrayRighe(i) = Replace(ArrayRighe(i), "è", "e")
                ArrayRighe(i) = Replace(ArrayRighe(i), "ò", "o")
                ArrayRighe(i) = Replace(ArrayRighe(i), "ù", "u")
                ArrayRighe(i) = Replace(ArrayRighe(i), "ì", "i")
                ArrayRighe(i) = Replace(ArrayRighe(i), "é", "e")
                ArrayRighe(i) = Replace(ArrayRighe(i), "°", " ")
                ArrayRighe(i) = Replace(ArrayRighe(i), "ç", "c")
                objWriter.WriteLine(ArrayRighe(i))

            Next i
            objWriter.Flush()
            objWriter.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Keeps the first ParteInt and the last ParteDec characters and drops everything between them:
    ''' "123,45" with 3 and 2 gives "12345". The caller's lengths must match where the separator
    ''' actually sits.
    ''' </summary>
    Public Shared Function TogliVirgola(ByVal strNumero As String, ByVal ParteInt As Integer, ByVal ParteDec As Integer) As String

        Return Left(strNumero, ParteInt) & Right(strNumero, ParteDec)

    End Function

    ''' <summary>
    ''' Pads with leading zeros and never truncates: length 5 turns "42" into "00042", while a
    ''' longer value is returned unchanged.
    ''' </summary>
    Public Shared Function AggiungiZeri(ByVal Lunghezza As Integer, ByVal strCampo As String) As String

        Return strCampo.PadLeft(Lunghezza, "0"c)

    End Function

    ''' <summary>
    ''' Pads with trailing spaces without truncating: length 4 turns "AB" into "AB  ".
    ''' </summary>
    Public Shared Function AggiungiSpazi(ByVal Lunghezza As Integer, ByVal strCampo As String) As String

        Return strCampo.PadRight(Lunghezza)

    End Function

    ''' <summary>
    ''' Builds a report with module, class and method names, the message of every nested
    ''' InnerException, and the stack trace. It is shown as an error box and also written to the log
    ''' with entry id 99.
    ''' </summary>
    Public Shared Sub Errore(ByVal Eccezione As Exception, ByVal Metodo As MethodBase)
        Dim EccezioneInterna As Exception
        Dim Testo As New StringBuilder(2000)
        Dim IdLog As Integer

        Testo.AppendLine("Errore nell'applicazione.")
        Testo.AppendLine()
        Testo.AppendLine("Eseguibile: " & Metodo.Module.Name)
        Testo.AppendLine("Classe: " & Metodo.DeclaringType.Name)
        Testo.AppendLine("Metodo: " & Metodo.Name)
        Testo.AppendLine()
        Testo.AppendLine("Componente che ha generato l'errore: " & Eccezione.Source)
        Testo.AppendLine("Errore: " & Eccezione.Message)

        EccezioneInterna = Eccezione.InnerException
        Do While Not (EccezioneInterna Is Nothing)
            Testo.AppendLine()
            Testo.AppendLine("Errore: " & EccezioneInterna.Message)
            EccezioneInterna = EccezioneInterna.InnerException
        Loop

        Testo.AppendLine()
        Testo.AppendLine("Stack di chiamate: " & Eccezione.StackTrace)

        IdLog = 99
        Messaggio(Testo.ToString(), "Errore", MessageBoxIcon.Error, True, IdLog)

    End Sub


    ''' <summary>
    ''' When ScritturaLog is set, the icon chooses the log severity: None or Information gives
    ''' Information, Error gives Error, anything else (warning, question) gives Warning. Because of
    ''' enum aliases, Asterisk counts as Information and Hand or Stop as Error. The button the user
    ''' pressed is returned.
    ''' </summary>
    Public Shared Function Messaggio(ByVal Testo As String, _
          ByVal Titolo As String, _
          ByVal Icona As MessageBoxIcon, _
          ByVal Pulsanti As MessageBoxButtons, ByVal PulsanteDefault As MessageBoxDefaultButton, ByVal ScritturaLog As Boolean, ByVal IdLog As Integer) As DialogResult

        If ScritturaLog Then
            If Icona = MessageBoxIcon.None Or Icona = MessageBoxIcon.Information Then
                My.Application.Log.WriteEntry(Testo, TraceEventType.Information, IdLog)
            ElseIf Icona = MessageBoxIcon.Error Then
                My.Application.Log.WriteEntry(Testo, TraceEventType.Error, IdLog)
            Else
                My.Application.Log.WriteEntry(Testo, TraceEventType.Warning, IdLog)
            End If
        End If

        Return MessageBox.Show(Testo, Titolo, Pulsanti, Icona, PulsanteDefault)

    End Function

    ''' <summary>
    ''' The shorter overloads fill in defaults: a single OK button, Button1 as default, and no log
    ''' entry unless ScritturaLog is passed.
    ''' </summary>
    Public Shared Function Messaggio(ByVal Testo As String, _
          ByVal Titolo As String, _
          ByVal Icona As MessageBoxIcon, _
          ByVal Pulsanti As MessageBoxButtons, ByVal PulsanteDefault As MessageBoxDefaultButton) As DialogResult

        Return Messaggio(Testo, Titolo, Icona, Pulsanti, PulsanteDefault, False, 0)

    End Function

    Public Shared Function Messaggio(ByVal Testo As String, _
          ByVal Titolo As String, ByVal Icona As MessageBoxIcon) As DialogResult

        Return Messaggio(Testo, Titolo, Icona, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, False, 0)

    End Function

    Public Shared Function Messaggio(ByVal Testo As String, _
          ByVal Titolo As String) As DialogResult

        Return Messaggio(Testo, Titolo, MessageBoxIcon.None, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, False, 0)

    End Function

    Public Shared Function Messaggio(ByVal Testo As String, _
          ByVal Titolo As String, ByVal Icona As MessageBoxIcon, ByVal ScritturaLog As Boolean, ByVal IdLog As Integer) As DialogResult

        Return Messaggio(Testo, Titolo, Icona, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, ScritturaLog, IdLog)

    End Function

    Public Shared Function Messaggio(ByVal Testo As String, _
          ByVal Titolo As String, ByVal ScritturaLog As Boolean, ByVal IdLog As Integer) As DialogResult

        Return Messaggio(Testo, Titolo, MessageBoxIcon.None, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, ScritturaLog, IdLog)

    End Function

    ''' <summary>
    ''' Gives DBNull.Value for null input, otherwise a single-quoted SQL literal with embedded
    ''' quotes doubled: "O'Hara" becomes "'O''Hara'".
    ''' </summary>
    Public Shared Function ConvStrNullSql(ByVal vIn As String) As Object
        ' In VB, comparing a String with = Nothing is also True for "", so an empty string returns
        ' DBNull.Value here as well.
        If vIn = Nothing Then Return DBNull.Value
        If vIn = "" Then Return ""

        Return "'" & vIn.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Nothing and DBNull map to DBNull.Value; any other value is turned into a string with CStr
    ''' and quoted by the String overload.
    ''' </summary>
    Public Shared Function ConvStrNullSql(ByVal vIn As Object) As Object
        If vIn Is Nothing Then Return DBNull.Value
        If Convert.IsDBNull(vIn) Then Return DBNull.Value

        Return ConvStrNullSql(CStr(vIn))
    End Function

    ''' <summary>
    ''' Same as the DBNull-returning version, but null or DBNull input gives "" instead.
    ''' </summary>
    Public Shared Function ConvStrSql(ByVal vIn As Object) As String
        If vIn Is Nothing Then Return ""
        If Convert.IsDBNull(vIn) Then Return ""

        Return ConvStrSql(CStr(vIn))
    End Function

    Public Shared Function ConvStrSql(ByVal vIn As String) As String
        ' As above, = Nothing also matches "", so empty input returns "" here.
        If vIn = Nothing Then Return ""
        If vIn = "" Then Return ""

        Return "'" & vIn.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Signs NomeCompletoFlusso into NomeCompletoFlussoP7M through cFirmaDigitale. On a normal
    ''' return the signer's message replaces MessaggioRitorno; after an exception the error text is
    ''' appended to it and False is returned.
    ''' </summary>
    Public Shared Function FirmaFlusso(ByVal FileCertificato As String, ByVal PasswordKeystore As String, ByVal NomeCompletoFlusso As String, ByVal NomeCompletoFlussoP7M As String, ByRef MessaggioRitorno As String) As Boolean
        Dim Risultato As Boolean = False
        Try
            Dim cFD As New cFirmaDigitale
            Dim MD As String = ""

            Risultato = cFD.ApplicaFirmaDigitale(FileCertificato, PasswordKeystore, NomeCompletoFlusso, NomeCompletoFlussoP7M, MD)
            MessaggioRitorno = MD

        Catch ex As Exception
            Risultato = False
            MessaggioRitorno = MessaggioRitorno & "Errore FirmaFlusso: " & ex.Message
            Return Risultato
        End Try

        Return Risultato
    End Function

    ''' <summary>
    ''' Uploads the signed file, then waits for the processing result. It returns True only when a
    ''' result file appears and ElaboraFileEsito accepts it; every failure appends to
    ''' MessaggioRitorno, and the cServiziDogane connection is always disposed.
    ''' </summary>
    Public Shared Function InviaFlusso(ByVal UtenteTelematico As String, ByVal PasswordTelematico As String, _
                         ByVal AmbienteReale As Boolean, NF As cNomeFlusso, ByRef MessaggioRitorno As String) As Boolean
        Dim Risultato As Boolean = False
        Dim SD As cServiziDogane = Nothing
        Try
            SD = New cServiziDogane(UtenteTelematico, PasswordTelematico, AmbienteReale)


            ' If the signed file does not exist, nothing is sent and False is returned with
            ' MessaggioRitorno unchanged.
            If System.IO.File.Exists(NF.NomeCompletoFlussoP7M) Then
                Dim MessaggioSD As String
                MessaggioSD = SD.InviaFile(NF.NomeFlussoP7M, NF.NomeCompletoFlussoP7M)

                ' Success is recognised only by this exact reply text, compared without regard to
                ' case; any other reply is treated as an error message.
                If MessaggioSD.ToLower = "caricato con successo." Then
                    Dim Log As String = SD.getlog

                    If Log = "" Then

                        Dim EsitoTrovato As Boolean = False
                        ' Polls the remote listing up to 10 times, 2 seconds apart, for the result
                        ' file. The pause also follows the last check, so the worst case is 10
                        ' listings and about 20 seconds.
                        For i As Integer = 0 To 9
                            Dim StringaLs As String = SD.ls(NF.NomeFlussoSenzaEstenzione & ".*")

                            If StringaLs.Contains(NF.NomeFlussoP7M_ESITO) Then
                                Dim M As String = ""
                                Risultato = SD.ElaboraFileEsito(NF.NomeFlussoP7M_ESITO, NF.NomeCompletoFlusso_ESITO, NF.CodiceUtente, M)
                                MessaggioRitorno = M
                                EsitoTrovato = True
                                Exit For
                            End If

                            Threading.Thread.Sleep(2000)
                        Next

                        ' If no result file appeared in time, the response file's text becomes the
                        ' message and the call still reports failure.
                        If Not EsitoTrovato Then
                            Risultato = False
                            MessaggioRitorno = SD.ElaboraFileRisposta(NF.NomeFlussoP7M_RISPOSTA, NF.NomeCompletoFlussoP7M_RISPOSTA, NF.CodiceUtente)   'Leggo la risposta in quanto l'esito non ha risposto in tempo.
                        End If

                    Else
                        Risultato = False
                        MessaggioRitorno = MessaggioRitorno & "Errore InviaFlusso: " & Log
                    End If


                Else
                    Risultato = False
                    MessaggioRitorno = MessaggioRitorno & "Errore InviaFlusso: " & MessaggioSD
                End If

            End If

        Catch ex As Exception
            Risultato = False
            MessaggioRitorno = MessaggioRitorno & "Errore InviaFlusso: " & ex.Message
        Finally
            If SD IsNot Nothing Then SD.Dispose()
        End Try

        Return Risultato
    End Function

End Class

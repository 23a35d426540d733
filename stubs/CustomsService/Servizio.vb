' Stand-in for the customs office's "Telematico" web service: answers the SOAP calls of the
' TelematicoProva/TelematicoReale clients (put, ls, dir, get, mget, getlog) from the files it
' keeps, one folder per environment (the last part of the address: TelematicoProva or
' TelematicoReale). No answer is canned: put keeps the file, the others read what is kept.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Public Class Servizio
    Implements IDisposable

    Private Const NS As String = "http://webservices.ftp.telematico.dogana.dogane.ag_dogane.finanze.it"
    Private ReadOnly SOAP As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly mAscolto As New HttpListener
    Private ReadOnly mCartella As String
    ' Errors since the last upload, per environment, handed out (and cleared) by getlog.
    Private ReadOnly mLog As New Dictionary(Of String, StringBuilder)

    Public Sub New(ByVal indirizzo As String, ByVal cartella As String)
        mCartella = Path.GetFullPath(cartella)
        mAscolto.Prefixes.Add(indirizzo)
        mAscolto.Start()
        mAscolto.BeginGetContext(AddressOf Ricevi, Nothing)
    End Sub

    Public ReadOnly Property Cartella As String
        Get
            Return mCartella
        End Get
    End Property

    Private Sub Ricevi(ByVal ar As IAsyncResult)
        Dim ctx As HttpListenerContext
        Try
            ctx = mAscolto.EndGetContext(ar)
        Catch ex As Exception
            Exit Sub
        End Try
        mAscolto.BeginGetContext(AddressOf Ricevi, Nothing)
        SyncLock mLog
            Try
                Dim richiesta = XDocument.Load(ctx.Request.InputStream)
                Dim corpo = richiesta.Root.Element(SOAP + "Body").Elements().First()
                Dim ambiente = ctx.Request.Url.Segments.Last().Trim("/"c)
                Rispondi(ctx, Esegui(ambiente, corpo.Name.LocalName, corpo))
            Catch ex As Exception
                ctx.Response.StatusCode = 500
                Rispondi(ctx, New XElement(SOAP + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message)))
            End Try
        End SyncLock
    End Sub

    Private Function Esegui(ByVal ambiente As String, ByVal operazione As String, ByVal corpo As XElement) As XElement
        Dim cartella = Path.Combine(mCartella, ambiente)
        Directory.CreateDirectory(cartella)
        If Not mLog.ContainsKey(ambiente) Then mLog(ambiente) = New StringBuilder
        Dim campo = Function(nome As String) CStr(corpo.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = nome))
        Select Case operazione
            Case "put"
                ' The log tells of the last upload: each put starts it afresh.
                mLog(ambiente).Clear()
                Dim nome = campo("fileMsg_Nome")
                Dim contenuto = campo("fileMsg_Content")
                Dim esito As String
                If String.IsNullOrEmpty(nome) OrElse nome <> Path.GetFileName(nome) Then
                    esito = "Nome file inesistente o non valido."
                ElseIf String.IsNullOrEmpty(contenuto) Then
                    esito = "File " & nome & " vuoto."
                Else
                    File.WriteAllBytes(Path.Combine(cartella, nome), Convert.FromBase64String(contenuto))
                    esito = "Caricato con successo."
                End If
                If esito <> "Caricato con successo." Then mLog(ambiente).AppendLine(Now.ToString("s") & " put " & esito)
                Return Risposta("put", "putReturn", esito)
            Case "ls"
                Return Risposta("ls", "lsReturn", String.Join(vbLf, Elenco(cartella, campo("pattern")).Select(Function(f) f.Name)))
            Case "dir"
                Return Risposta("dir", "dirReturn", String.Join(vbLf, Elenco(cartella, campo("pattern")).Select(Function(f) f.LastWriteTime.ToString("s") & " " & f.Length & " " & f.Name)))
            Case "get"
                Dim nome = campo("fileName")
                Dim f = Elenco(cartella, "*").FirstOrDefault(Function(x) x.Name = nome)
                If f Is Nothing Then mLog(ambiente).AppendLine(Now.ToString("s") & " get Nome file inesistente: " & nome)
                Return Risposta("get", "getReturn", If(f Is Nothing, "", Convert.ToBase64String(File.ReadAllBytes(f.FullName))))
            Case "mget"
                ' The Prog-th (from 1) of the files matching Nome, in name order.
                Dim trovati = Elenco(cartella, campo("mGetInput_Nome"))
                Dim prog As Integer
                Dim f As FileInfo = Nothing
                If Integer.TryParse(campo("mGetInput_Prog"), prog) AndAlso prog >= 1 AndAlso prog <= trovati.Count Then f = trovati(prog - 1)
                If f Is Nothing Then mLog(ambiente).AppendLine(Now.ToString("s") & " mget Nome file inesistente: " & campo("mGetInput_Nome"))
                Return Risposta("mget", "mgetReturn", If(f Is Nothing, "", Convert.ToBase64String(File.ReadAllBytes(f.FullName))))
            Case "getlog"
                Dim log = mLog(ambiente).ToString()
                mLog(ambiente).Clear()
                Return Risposta("getlog", "getlogReturn", Convert.ToBase64String(Encoding.Default.GetBytes(log)))
        End Select
        Throw New InvalidOperationException("Operazione sconosciuta: " & operazione)
    End Function

    ''' <summary>The kept files whose names match pattern (* and ? wildcards), in name order.</summary>
    Private Function Elenco(ByVal cartella As String, ByVal pattern As String) As List(Of FileInfo)
        Dim re As New Regex("^" & Regex.Escape(If(pattern, "*")).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
        Return New DirectoryInfo(cartella).GetFiles().Where(Function(f) re.IsMatch(f.Name)).OrderBy(Function(f) f.Name).ToList()
    End Function

    Private Function Risposta(ByVal operazione As String, ByVal nomeValore As String, ByVal valore As String) As XElement
        Return New XElement(XName.Get(operazione & "Response", NS), New XElement(nomeValore, valore))
    End Function

    Private Sub Rispondi(ByVal ctx As HttpListenerContext, ByVal corpo As XElement)
        Dim busta As New XDocument(New XElement(SOAP + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", SOAP), New XElement(SOAP + "Body", corpo)))
        Dim dati = New UTF8Encoding(False).GetBytes(busta.ToString(SaveOptions.DisableFormatting))
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.OutputStream.Write(dati, 0, dati.Length)
        ctx.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mAscolto.Close()
    End Sub

End Class

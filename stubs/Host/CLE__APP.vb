' Stand-in for the host's application object (oApp): company, user, folders, translation,
' message and input boxes. The boxes take their answers from a queue a test can fill; with the
' queue empty they show a real box when the host runs interactively, else give the default answer.
Imports System.IO

Public Class CLE__APP
    ''' <summary>Database a call goes to (the stand-in holds one database file for all).</summary>
    Public Enum DBTIPO
        DBAZI = 0
        DBAZIENDA = 1
        DBAZIEND = 2
        DB__AZI = 3
        PRINCIPALE = 4
        DBPRINCIPALE = 5
        DB_SECONDARIO = 6
        GENERICO = 7
        GEN = 8
        ERP = 9
        PERSONALE = 10
        BASEDATI = 11
        PERPARC = 12
    End Enum

    ''' <summary>The last application object created (used by CLN__STD.GestErr to show errors).</summary>
    Public Shared AppCorrente As CLE__APP

    Public Ditta As String = ""
    Public User As New CLE__USER
    Public Profilo As String = ""
    Public ValutaCorrente As String = "EUR"
    Public FormatQta As String = "#,##0.000"
    Public FormatImporti As String = "#,##0.00"
    Public InfoError As String = ""
    Public ScriviActlogD As Boolean = False
    Public Db As New CLA__DBAS
    Public DbAp As New CLA__DBAS

    ' folders
    Public Dir As String
    Public ServerDir As String
    Public NetDir As String
    Public ChildImageDir As String
    Public RptDir As String
    Public CmbDir As String
    Public AscDir As String
    Public CartellaDoc As String
    Public ErrorLogFile As String

    ''' <summary>True when a user sits in front of the host (the host start sets it).</summary>
    Public Interattivo As Boolean = False
    ''' <summary>Answers for the next message/input boxes (DialogResult for the boxes, String for
    ''' InputBoxNew), taken in order.</summary>
    Public Risposte As New Queue(Of Object)
    ''' <summary>Every message shown, in order ("ERR: ", "INFO: ", "ASK: ", "INPUT: " + text).</summary>
    Public Messaggi As New List(Of String)

    Public Sub New()
        Me.New(HostLoader.HostDir())
    End Sub

    Public Sub New(ByVal strDir As String)
        Dir = strDir
        ServerDir = strDir
        NetDir = strDir
        ChildImageDir = Path.Combine(strDir, "Images")
        RptDir = Path.Combine(strDir, "Rpt")
        CmbDir = Path.Combine(strDir, "Cmb")
        AscDir = Path.Combine(strDir, "Asc")
        CartellaDoc = Path.Combine(strDir, "Doc")
        ErrorLogFile = Path.Combine(strDir, "errors.log")
        AppCorrente = Me
    End Sub

    ''' <summary>Translation: the text as given, the | that mark the parts left untranslated removed.</summary>
    Public Function Tr(ByRef obj As Object, ByVal lId As Long, ByVal strTesto As String) As String
        Return strTesto.Replace("|", "")
    End Function

    ''' <summary>Checks a tax code (nTipo 3 = codice fiscale) or VAT number (nTipo 2 = partita IVA).</summary>
    Public Function CheckCfpi(ByVal nTipo As Integer, ByVal strValore As String) As Boolean
        strValore = strValore.Trim.ToUpper
        If strValore = "" Then Return True
        If nTipo = 2 OrElse (nTipo = 3 AndAlso strValore.Length = 11) Then
            If strValore.Length <> 11 OrElse Not strValore.All(AddressOf Char.IsDigit) Then Return False
            Dim s As Integer = 0
            For i As Integer = 0 To 9
                Dim c As Integer = AscW(strValore(i)) - 48
                If i Mod 2 = 1 Then c *= 2 : If c > 9 Then c -= 9
                s += c
            Next
            Return (10 - s Mod 10) Mod 10 = AscW(strValore(10)) - 48
        End If
        Return System.Text.RegularExpressions.Regex.IsMatch(strValore, "^[A-Z0-9]{16}$")
    End Function

    Private Function Risposta(ByVal strTipo As String, ByVal strMsg As String, ByVal oDefault As Object,
                              ByVal bottoni As MessageBoxButtons, ByVal icona As MessageBoxIcon,
                              Optional ByVal defBtn As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As Object
        Messaggi.Add(strTipo & ": " & strMsg)
        Console.Error.WriteLine(strTipo & ": " & strMsg)
        If Risposte.Count > 0 Then Return Risposte.Dequeue()
        If Not Interattivo Then Return oDefault
        Return MessageBox.Show(strMsg, "SytaVan", bottoni, icona, defBtn)
    End Function

    Public Sub MsgBoxErr(ByVal strMsg As String)
        Risposta("ERR", strMsg, DialogResult.OK, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub MsgBoxInfo(ByVal strMsg As String)
        Risposta("INFO", strMsg, DialogResult.OK, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Function MsgBoxInfoYesNo_DefYes(ByVal strMsg As String) As DialogResult
        Return CType(Risposta("ASK", strMsg, DialogResult.Yes, MessageBoxButtons.YesNo, MessageBoxIcon.Question), DialogResult)
    End Function

    Public Function MsgBoxInfoYesNo_DefNo(ByVal strMsg As String) As DialogResult
        Return CType(Risposta("ASK", strMsg, DialogResult.No, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2), DialogResult)
    End Function

    Public Function MsgBoxInfoYesNoCancel_DefYes(ByVal strMsg As String) As DialogResult
        Return CType(Risposta("ASK", strMsg, DialogResult.Yes, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), DialogResult)
    End Function

    ''' <summary>Asks for a value; strTipo "N" wants a number. Returns the default when no answer.</summary>
    Public Function InputBoxNew(ByVal strPrompt As String, ByVal strDefault As String, ByVal strTipo As String, ByVal bPassword As Boolean) As String
        Messaggi.Add("INPUT: " & strPrompt)
        Console.Error.WriteLine("INPUT: " & strPrompt)
        If Risposte.Count > 0 Then Return CStr(Risposte.Dequeue())
        If Not Interattivo Then Return strDefault
        Return Microsoft.VisualBasic.Interaction.InputBox(strPrompt, "SytaVan", strDefault)
    End Function
End Class

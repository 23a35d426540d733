Imports System.IO

Public Class cNomeFlusso
    ''' <summary>
    ''' Appended after the full name, so the original extension stays inside the signed name.
    ''' </summary>
    Private Const ESTENSIONE_FIRMA As String = ".p7m"
    Private Const ESTENSIONE_INVIO As String = ".C"
    Private Const ESTENSIONE_RISPOSTA As String = ".D"
    Private Const ESTENSIONE_ESITO As String = ".J"

    Private mNomeFlusso As String
    Public ReadOnly Property NomeFlusso As String
        Get
            Return mNomeFlusso
        End Get
    End Property

    Private mNomeCompletoFlusso As String
    Public ReadOnly Property NomeCompletoFlusso As String
        Get
            Return mNomeCompletoFlusso
        End Get
    End Property

    Private mNomeFlussoP7M As String
    Public ReadOnly Property NomeFlussoP7M As String
        Get
            Return mNomeFlussoP7M
        End Get
    End Property

    Private mNomeCompletoFlussoP7M As String
    Public ReadOnly Property NomeCompletoFlussoP7M As String
        Get
            Return mNomeCompletoFlussoP7M
        End Get
    End Property

    Private mNomeFlussoSenzaEstenzione As String
    Public ReadOnly Property NomeFlussoSenzaEstenzione As String
        Get
            Return mNomeFlussoSenzaEstenzione
        End Get
    End Property

    Private mNomeFlussoP7M_RISPOSTA As String
    Public ReadOnly Property NomeFlussoP7M_RISPOSTA As String
        Get
            Return mNomeFlussoP7M_RISPOSTA
        End Get
    End Property

    Private mNomeCompletoFlussoP7M_RISPOSTA As String
    Public ReadOnly Property NomeCompletoFlussoP7M_RISPOSTA As String
        Get
            Return mNomeCompletoFlussoP7M_RISPOSTA
        End Get
    End Property

    Private mNomeFlussoP7M_ESITO As String
    Public ReadOnly Property NomeFlussoP7M_ESITO As String
        Get
            Return mNomeFlussoP7M_ESITO
        End Get
    End Property

    Private mNomeCompletoFlussoP7M_ESITO As String
    Public ReadOnly Property NomeCompletoFlussoP7M_ESITO As String
        Get
            Return mNomeCompletoFlussoP7M_ESITO
        End Get
    End Property


    Private mNomeCompletoFlusso_ESITO As String
    Public ReadOnly Property NomeCompletoFlusso_ESITO As String
        Get
            Return mNomeCompletoFlusso_ESITO
        End Get
    End Property

    Private mSuffisso As String
    Public ReadOnly Property Suffisso As String
        Get
            Return mSuffisso
        End Get
    End Property

    Private mCodiceUtente As String
    Public ReadOnly Property CodiceUtente As String
        Get
            Return mCodiceUtente
        End Get
    End Property

    Private mCartellaDestinazione As String
    Public ReadOnly Property CartellaDestinazione As String
        Get
            Return mCartellaDestinazione
        End Get
    End Property

    ''' <summary>
    ''' Every name is derived once from the full path. The path must have at least two characters
    ''' and the file name at least four, or Substring throws. For C:\in\XXXX0001.C01 the suffix is
    ''' 01, the reply is XXXX0001.D01.p7m, the outcome is XXXX0001.J01.p7m and the user code is
    ''' XXXX.
    ''' </summary>
    Public Sub New(ByVal pNomeCompletoFlusso As String)
        mNomeCompletoFlusso = pNomeCompletoFlusso
        ' The last two characters of the whole path, reused after the reply and outcome letters.
        mSuffisso = NomeCompletoFlusso.Substring(NomeCompletoFlusso.Length - 2)
        mNomeFlusso = Path.GetFileName(NomeCompletoFlusso)
        mCartellaDestinazione = Path.GetDirectoryName(NomeCompletoFlusso)
        mNomeFlussoP7M = NomeFlusso & ESTENSIONE_FIRMA
        mNomeCompletoFlussoP7M = NomeCompletoFlusso & ESTENSIONE_FIRMA

        ' Only the last extension is dropped, so the suffix reappears after the new letter: F.C01
        ' becomes F.D01.p7m.
        mNomeFlussoSenzaEstenzione = Path.GetFileNameWithoutExtension(NomeFlusso)
        mNomeFlussoP7M_RISPOSTA = mNomeFlussoSenzaEstenzione & ESTENSIONE_RISPOSTA & Suffisso & ESTENSIONE_FIRMA
        mNomeCompletoFlussoP7M_RISPOSTA = Path.Combine(CartellaDestinazione, NomeFlussoP7M_RISPOSTA)

        mNomeFlussoP7M_ESITO = mNomeFlussoSenzaEstenzione & ESTENSIONE_ESITO & Suffisso & ESTENSIONE_FIRMA
        mNomeCompletoFlussoP7M_ESITO = Path.Combine(CartellaDestinazione, NomeFlussoP7M_ESITO)

        ' The whole path is lower-cased before every .p7m is removed, so its case can differ from
        ' the other names: C:\In\F.J01.p7m becomes c:\in\f.j01.
        mNomeCompletoFlusso_ESITO = NomeCompletoFlussoP7M_ESITO.ToLower.Replace(ESTENSIONE_FIRMA, "")

        ' The first four characters of the file name.
        mCodiceUtente = mNomeFlusso.Substring(0, 4)
    End Sub
End Class

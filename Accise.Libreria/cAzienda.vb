' Models a company record (code, external code, description, two connection strings and a row
' version) together with an edit-state flag. Leggi loads one company through the stored procedure
' spAziendeSel via cDB.LeggeRecord. LeggiTutti builds a list from the whole Aziende table, and
' Salva sends the row version, code and description to a stored procedure through cDB.SalvaRecord.
' cApplicazione calls Leggi and opens the company database from the resulting ADO connection
' string.
Imports System.Data.SqlClient

Public Class cAzienda

    ''' <summary>
    ''' Every constructor starts an object as NonModificato, and nothing in this class changes that
    ''' value afterwards.
    ''' </summary>
    Public Enum StatoOggettoEnum
        NonModificato
        Modificato
        Aggiunto
        Eliminato
    End Enum
    Private mAzienda As String
    Private mDitta As String
    Private mDescrizione As String
    Private mDB As cDB
    Private mStatoOggetto As StatoOggettoEnum
    ''' <summary>
    ''' Row version read from the "ts" column and passed back as a Timestamp parameter when saving.
    ''' </summary>
    Private mTS() As Byte
    Private mStringaConnessione As String
    Private mStringaConnessioneADO As String

    Public Property TS As Byte()
        Get
            Return mTS
        End Get
        Set(value As Byte())
            mTS = value
        End Set
    End Property
    Public Property Azienda As String
        Get
            Return mAzienda
        End Get
        Set(value As String)
            mAzienda = value
        End Set
    End Property
    Public Property Ditta As String
        Get
            Return mDitta
        End Get
        Set(value As String)
            mDitta = value
        End Set
    End Property
    Public Property Descrizione As String
        Get
            Return mDescrizione
        End Get
        Set(value As String)
            mDescrizione = value
        End Set
    End Property

    Public Property StringaConnessione As String
        Get
            Return mStringaConnessione
        End Get
        Set(value As String)
            mStringaConnessione = value
        End Set
    End Property

    Public Property StringaConnessioneADO As String
        Get
            Return mStringaConnessioneADO
        End Get
        Set(value As String)
            mStringaConnessioneADO = value
        End Set
    End Property

    Public Property StatoOggetto As StatoOggettoEnum
        Get
            Return mStatoOggetto
        End Get
        Set(value As StatoOggettoEnum)
            mStatoOggetto = value
        End Set
    End Property

    Public Sub New()
        Me.New("", "", "", "")
    End Sub

    Public Sub New(vAzienda As String, vDescrizione As String, vStringaConnessione As String, vStringaConnessioneADO As String)
        mAzienda = vAzienda
        mDescrizione = vDescrizione
        mStringaConnessione = vStringaConnessione
        mStringaConnessioneADO = vStringaConnessioneADO
        mStatoOggetto = StatoOggettoEnum.NonModificato

    End Sub

    Public Sub New(vTS() As Byte, _
                   vAzienda As String, vDescrizione As String,
                   vStringaConnessione As String,
                   vStringaConnessioneADO As String)
        mTS = vTS
        mAzienda = vAzienda
        mDescrizione = vDescrizione
        mStringaConnessione = vStringaConnessione
        mStringaConnessioneADO = vStringaConnessioneADO
        mStatoOggetto = StatoOggettoEnum.NonModificato
    End Sub


    Public Shared Function Leggi(NomeAzienda As String, oDB As cDB, vConnessioneAZIENDA As String) As cAzienda
        Dim c As New cAzienda
        Dim oDR As DataRow

        ' The array declaration makes two slots: index 0 receives the procedure's return value and
        ' index 1 carries the company code.
        Dim Params(1) As SqlParameter

        Params(0) = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Params(0).Direction = ParameterDirection.ReturnValue

        ' The parameter size limits the company code to 12 characters.
        Params(1) = New SqlParameter("@AzCodaz", SqlDbType.NVarChar, 12)
        Params(1).Value = NomeAzienda
        Params(1).Direction = ParameterDirection.Input

        oDR = oDB.LeggeRecord("spAziendeSel", Params)
        With c
            ' Each column is assigned directly to a typed property, so every one of them must be
            ' non-NULL in the returned row.
            .TS = oDR("ts")
            .Azienda = oDR("AzCodaz")
            .Ditta = oDR("AzExt")
            .Descrizione = oDR("AzDescr")
            .StringaConnessione = oDR("AzConnect")
            .StringaConnessioneADO = oDR("Az_AdoConnect")
            ' A non-empty vConnessioneAZIENDA takes precedence over Az_AdoConnect, while
            ' StringaConnessione keeps AzConnect; Nothing or an empty string keeps the stored
            ' value.
            If vConnessioneAZIENDA > "" Then .StringaConnessioneADO = vConnessioneAZIENDA
        End With

        Return c
    End Function

    Public Shared Function LeggiTutti(oDB As cDB) As List(Of cAzienda)
        Dim eleCls As New List(Of cAzienda)
        Dim dt As DataTable

        ' Each row of the table named Aziende becomes one object in NonModificato state, added in
        ' row order with Ditta left unset.
        dt = oDB.LeggeTabella("Aziende")
        For Each dr As DataRow In dt.Rows
            eleCls.Add(New cAzienda(dr("ts"), dr("Azienda"), dr("Descrizione"), dr("AzConnect"), dr("AzAdoConnect")))
        Next

        Return eleCls
    End Function

    Public Function Salva(oDB As cDB) As Boolean
        Dim Params(5) As SqlParameter
        Params(0) = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Params(0).Direction = ParameterDirection.ReturnValue

        ' The row version captured at load time is sent back with the code and description.
        Params(1) = New SqlParameter("@ts", SqlDbType.Timestamp)
        Params(1).Value = mTS
        Params(1).Direction = ParameterDirection.Input

        Params(2) = New SqlParameter("@Azienda", SqlDbType.NVarChar, 50)
        Params(2).Value = mAzienda
        Params(2).Direction = ParameterDirection.Input

        Params(3) = New SqlParameter("@Descrizione", SqlDbType.NVarChar, 100)
        Params(3).Value = mDescrizione
        Params(3).Direction = ParameterDirection.Input

        ' The result is whatever cDB.SalvaRecord reports for the call.
        Return oDB.SalvaRecord("spComuniUpd", Params)

    End Function


End Class

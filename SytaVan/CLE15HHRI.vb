' Business-layer entity that wraps a data-access object, handles column edits on a shared dataset
' table and forwards a data-insertion step with configured parameters. Init first swaps the
' default data-layer name, then runs the base initialization, then takes the base data object as
' oCldHhri and initializes it, so it must run before any method that uses oCldHhri. Apri then
' stores the company code and hooks the column-change events. BeforeColUpdate and AfterColUpdate
' share strPrevCelValue: an unchanged value is noted there so the matching after-event is skipped.
' InserDatiTTHH0 reads option settings, applies fallbacks and passes them with lIITTreim and the
' stored company to the data layer.
Imports System.Data
Imports SytaVan.CLN__STD

Public Class CLE15HHRI
    Inherits CLE__BASE

    Public oCldHhri As CLD15HHRI
    ''' <summary>
    ''' Set by callers before InserDatiTTHH0, which passes it unchanged as the first argument to the
    ''' data layer; it starts at 0.
    ''' </summary>
    Public lIITTreim As Integer = 0

    ''' <summary>
    ''' No method here assigns these fields, so the read-only properties below expose these starting
    ''' values: 512 for Moduli and 0 for the rest.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' The filler arguments are ignored and replaced by False and empty strings. Init has no Try
    ''' block, so errors from the base initialization reach the caller. When it completes it returns
    ''' True.
    ''' </summary>
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean

        ' The name is replaced only while it still holds the base default, so a name set earlier
        ' is kept.
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15HHRI"

        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
        oCldHhri = ocldBase
        oCldHhri.Init(oApp)
        Return True

    End Function

    ''' <summary>
    ''' strDittaCorrente stored here is the company later sent by InserDatiTTHH0. If strNomeTabella
    ''' is not a table in dsShared, the exception goes to GestErr and the result is False.
    ''' </summary>
    Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As System.Data.DataSet) As Boolean

        Dim bReturn As Boolean = False
        Try
            strDittaCorrente = strDitta
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf BeforeColUpdate
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf AfterColUpdate
            ' Cleared on opening and set again by AfterColUpdate on the first real change.
            bHasChanges = False
            bReturn = True

        Catch Err As Exception
            GestErr(Err, Me)
        End Try

        Return bReturn

    End Function

    Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As Date) As Boolean
        Dim bReturn As Boolean = False
        Try
            ' The data layer's result is returned as is; an exception is reported through GestErr
            ' and gives False.
            bReturn = oCldHhri.SbloccaMovimenti(strDitta, DataSblocco)
        Catch Err As Exception
            GestErr(Err, Me)
            bReturn = False
        End Try
        Return bReturn


    End Function

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Try

            ' Se ho già aggiornato la colonna, proseguo. Può succedere che durante la Update di una colonna,
            ' vengano modificate a sua volta altre colonne (si veda ad esempio l'evento DELE in clientiE.vb).
            ' In questo caso si genera una ricorsione che non è molto facile da gestire.
            '##############################################################################################

            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                ' Only the first occurrence of "NAME;" is removed, so each skipped before-event
                ' cancels exactly one after-event. Example: strPrevCelValue "CODICE;" and column
                ' Codice gives IndexOf 0, Remove(0, 7) and an empty string.
                strPrevCelValue = strPrevCelValue.Remove( _
                   strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), _
                   e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If

            bHasChanges = True

            ' The event text joins table and column names with "§", e.g. "TAB§COL".
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

            e.Row.EndEdit()
            e.Row.EndEdit()

        Catch Err As Exception
            GestErr(Err, Me)
        End Try

    End Sub

    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim sErr As String = ""
        Dim strUpdate As String
        Dim mi As System.Reflection.MethodInfo
        Try

            ' Se il valore passato è uguale a quello già in memoria, non eseguo alcuna modifica
            '#################################################################################

            If ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
                ' Values are compared as strings, and the upper-cased name plus ";" tells
                ' AfterColUpdate to skip this column's next change.
                strPrevCelValue += e.Column.ColumnName.ToUpper & ";"
                Exit Sub
            End If

            If Not CheckCellaShort(e, sErr) Then
                ' The translated message carries sErr. The exception is caught below and handed to
                ' GestErr.
                Throw New NTSException(oApp.Tr(Me, 128067822802778673, sErr))
            End If

            ' Per-column hook by naming convention: column "CodArt" looks up a public method
            ' "BeforeColUpdate_codart". GetMethod(String) matches the name case-sensitively. If
            ' none exists, nothing more happens.
            strUpdate = "BeforeColUpdate_" & e.Column.ColumnName.ToLower

            mi = Me.GetType.GetMethod(strUpdate)
            If Not mi Is Nothing Then mi.Invoke(Me, New Object() {sender, e})

        Catch Err As Exception
            GestErr(Err, Me)
        End Try
    End Sub

    Public Overridable Sub ResetTable(ByVal NomeTabella As String, ByVal sTTID As String, ByVal lIITTid As Integer)
        Try

            ' Errors from the data layer are reported through GestErr and not rethrown.
            oCldHhri.ResetTable(NomeTabella, sTTID, lIITTid)

        Catch Err As Exception
            GestErr(Err, Me)
        End Try
    End Sub

    Public Overridable Function InserDatiTTHH0(ByVal TipoStampa As String, ByVal datini As String, ByVal datfin As String) As Boolean
        Dim bRet As Boolean

        Try
            ' imposta la variabile che gestisce 
            ' o meno la somma delle giornate imbibe per i festivi devidendo un giorno per ogni festivo
            ' per questori in fase di inserimento delle ore hh su tthh0

            Dim SommaDamigiane As String = oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_SOMMADAMIGIANE", " ", " ", "N")



            Dim TipoDoc As String = ""

            ' qui prendo i valori caricati nella stampa tabella conges bilancio ferie e permessi
            ' in base alla filiale

            oCldHhri.C1 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato1", " ", " ", "0"))
            ' Each PDB_Formato setting is read with default "0" and converted to decimal. A zero
            ' result, from an unset or zero setting, takes a fixed fallback, so C1 to C10 are
            ' never zero. Example: PDB_Formato1 unset gives "0", then 0, then C1 = 0.375.
            If oCldHhri.C1 = 0 Then
                oCldHhri.C1 = 0.375D
            End If

            oCldHhri.C2 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato2", " ", " ", "0"))
            If oCldHhri.C2 = 0 Then
                oCldHhri.C2 = 0.5D
            End If

            oCldHhri.C3 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato3", " ", " ", "0"))
            If oCldHhri.C3 = 0 Then
                oCldHhri.C3 = 0.75D
            End If

            oCldHhri.C4 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato4", " ", " ", "0"))
            If oCldHhri.C4 = 0 Then
                oCldHhri.C4 = 1D
            End If

            oCldHhri.C5 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato5", " ", " ", "0"))
            If oCldHhri.C5 = 0 Then
                oCldHhri.C5 = 1.5D
            End If

            oCldHhri.C6 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato6", " ", " ", "0"))
            If oCldHhri.C6 = 0 Then
                oCldHhri.C6 = 2D
            End If

            oCldHhri.C7 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato7", " ", " ", "0"))
            If oCldHhri.C7 = 0 Then
                oCldHhri.C7 = 23D
            End If

            oCldHhri.C8 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato8", " ", " ", "0"))
            If oCldHhri.C8 = 0 Then
                oCldHhri.C8 = 28D
            End If

            oCldHhri.C9 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato9", " ", " ", "0"))
            If oCldHhri.C9 = 0 Then
                oCldHhri.C9 = 34D
            End If

            ' The pattern continues: C10 falls back to 54 when its setting converts to zero.
            oCldHhri.C10 = NTSCDec(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_Formato10", " ", " ", "0"))
            If oCldHhri.C10 = 0 Then
                oCldHhri.C10 = 54D
            End If

            TipoDoc = NTSCStr(oCldHhri.GetSettingBus("BS15HHRI", "Opzioni", ".", "PDB_TipoBollaFattura", " ", " ", "40"))
            ' The default is "40", and an explicit "0" is also turned into "40".
            If TipoDoc = "0" Then
                TipoDoc = "40"
            End If

            Dim bSommaDamigiane As Boolean
            ' Only the exact value "S" enables the option. The setting defaults to "N", and any
            ' other text, including "s", gives False.
            If SommaDamigiane = "S" Then
                bSommaDamigiane = True
            Else
                bSommaDamigiane = False
            End If


            ' qui caricare le variabili rif. e poi chiamare la stampa
            ' passando la costante globale 
            oCldHhri.InserDatiTTHH0(lIITTreim, strDittaCorrente, TipoStampa, TipoDoc, datini, datfin, bSommaDamigiane)
            ' bRet only records that the data-layer call ended without an exception.
            bRet = True
        Catch Err As Exception
            GestErr(Err, Me)
            ' After GestErr reports the exception, the caller gets False.
            bRet = False
        End Try

        Return bRet

    End Function

End Class

Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD
Imports System.Data.SqlClient
Imports System.Data.OleDb


''' <summary>
''' Business object for the record named "Anagrafica conferenti": a single header table (tabhhsoci)
''' plus a grid of vineyard rows (TABHHVISO) and per-grape area totals (TABUVA), all held in the
''' shared DataSet. The expected sequence is Init, then set iConto, then Apri (load, defaults,
''' handler wiring), then user edits, which reach the Before/After handlers through DataTable
''' events, then Salva. Validators report problems through ThrowRemoteEvent. Where a value is
''' rejected, they put back the current row value in e.ProposedValue instead of throwing.
''' </summary>
Public Class CLE15ANCO
	Inherits CLE__BASE
	
	''' <summary>
	''' Typed view of the data-layer object; Init makes it the same instance as ocldBase. It must be
	''' set before Apri, because GetData, SalvaVitigni, ValCodiceDb and LeggiComuneIstat are all
	''' called through it.
	''' </summary>
	Public oCldAnco As CLD15ANCO
	''' <summary>
	''' Account number the whole form works on. Apri loads data for it, Nuovo writes it into
	''' an_conto, VignetiOnAddNewRow stamps it into vs_conto, and Salva passes it to SalvaVitigni.
	''' With the default 0, Apri does not create a header row for an empty table.
	''' </summary>
	Public iConto As Integer = 0
	
    ''' <summary>
    ''' Backing fields for the read-only Moduli* properties below. They are set only by these
    ''' initialisers and nothing in this class assigns them again, so the properties report constant
    ''' values for the object's lifetime.
    ''' </summary>
    Private Moduli_P As Integer = 548
    Private ModuliExt_P As Integer = 4096
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0
    ''' <summary>
    ''' Each of the six properties below only returns its backing field; there are no setters, so
    ''' callers cannot change these values.
    ''' </summary>
    Public ReadOnly Property Moduli() As Integer
        Get
            Moduli = Moduli_P
        End Get
    End Property
    Public ReadOnly Property ModuliExt() As Integer
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliSup() As Integer
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property
	
    ''' <summary>
    ''' Switches the data-layer name to BD15ANCO only when it still holds the base default, so that
    ''' a value already changed elsewhere is kept. It then runs the base Init and binds oCldAnco.
    ''' The result of MyBase.Init is not checked, so this returns True unless an exception escapes.
    ''' </summary>
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean

        If strNomeDal = "BD__BASE" Then
            strNomeDal = "BD15ANCO"
        End If

        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)


        ' With Option Strict Off this is a late conversion of ocldBase; it throws
        ' InvalidCastException if the base created a data object that is not a CLD15ANCO.
        ' oCldAnco.Init must follow, because oApp is only available after MyBase.Init.
        oCldAnco = ocldBase
        oCldAnco.Init(oApp)

        Return True

    End Function
	
    ''' <summary>
    ''' Saves in two steps: first the header table named strNomeTabella, then the vineyard rows
    ''' through SalvaVitigni. The second step runs only if the first returned True, and bHasChanges
    ''' is cleared only when both succeed. If SalvaVitigni fails, the header write has already
    ''' happened and the form stays dirty. On an exception the result is False, or a wrapped
    ''' NTSException when GestErrorCallThrow asks for rethrowing.
    ''' </summary>
    Public Overrides Function Salva(ByVal bDelete As Boolean) As Boolean

        Salva = False
        Dim strError As String = ""

        Try
            Salva = ocldBase.ScriviTabellaSemplice(strDittaCorrente, strNomeTabella, dsShared.Tables(strNomeTabella))
            If Salva = True Then
                ' SalvaVitigni receives the whole dsShared plus company and iConto, so it works on
                ' the same in-memory tables the grid handlers have been editing.
                Salva = oCldAnco.SalvaVitigni(dsShared, strDittaCorrente, iConto)
                If Salva = True Then
                    bHasChanges = False
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Salva = False
            End If
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Undoes pending edits on one vineyard row. nRow indexes the array returned by
    ''' Select(strFilter), not the table's own row order. For example, with a filter matching rows 3
    ''' and 7 of the table, nRow 1 means table row 7. Any exception, such as a bad filter or nRow
    ''' out of range, is swallowed and the function returns False.
    ''' </summary>
    Public Overridable Function RecordRipristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean

        Dim RowLav As DataRow = Nothing
        Dim RowFind() As DataRow = Nothing

        Try

            ' RejectChanges on an Added row removes it from the table; on a Modified row it
            ' restores the original values.
            dsShared.Tables("TABHHVISO").Select(strFilter)(nRow).RejectChanges()
            RecordRipristina = True

        Catch ex As Exception
            Exit Try
        End Try

    End Function

    ''' <summary>
    ''' Sets the activity-log options and the column defaults that NewRow uses for the header table.
    ''' Apri calls it after GetData and before Nuovo, so a header row created by Nuovo gets these
    ''' values. Rows already loaded are not affected, because DataColumn.DefaultValue applies only
    ''' to rows created afterwards.
    ''' </summary>
    Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)

        Try

            'DEFINISCE SE E' ATTIVO ACTLOG PER QUESTA TABELLA E PROGRAMMA PADRE	
            strActLog = ocldBase.GetSettingBus("BS15ANCO", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            ' A setting returned as a single space is resolved from the application-wide flag
            ' ScriviActlogD: True turns it into "-1", otherwise it stays " ".
            If strActLog = " " Then
                If oApp.ScriviActlogD = True Then
                    strActLog = "-1"
                End If
            End If
            ' Program, table and description names attached to the activity-log entries of this
            ' form.
            strActLogProg = "BS15ANCO"
            strActLogNomOggLog = "tabhhsoci"
            strActLogDesLog = "Anagrafica conferenti"

            ' The table is named here in lower case and as "TABHHSOCI" in Apri;
            ' DataTableCollection lookups by name ignore case when only one table matches, so both
            ' refer to the same table.
            ds.Tables("tabhhsoci").Columns("codditt").DefaultValue = strDittaCorrente
            ' A default of 0 is only a placeholder; Nuovo overwrites an_conto with iConto right
            ' after adding the row.
            ds.Tables("tabhhsoci").Columns("an_conto").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_sesso").DefaultValue = " "
            ds.Tables("tabhhsoci").Columns("an_sottoconto").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_cittanasc").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_provnasc").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_pivaver").DefaultValue = "S"
            ds.Tables("tabhhsoci").Columns("an_codselez").DefaultValue = "CONF"
            ds.Tables("tabhhsoci").Columns("an_capsoc").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_quotaanno").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_codiva").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_fattauto").DefaultValue = "F"
            ds.Tables("tabhhsoci").Columns("an_assegno").DefaultValue = "S"
            ds.Tables("tabhhsoci").Columns("an_conftot").DefaultValue = "P"
            ds.Tables("tabhhsoci").Columns("an_assegno").DefaultValue = "S"
            ds.Tables("tabhhsoci").Columns("an_premi").DefaultValue = "S"
            ds.Tables("tabhhsoci").Columns("an_penali").DefaultValue = "S"
            ds.Tables("tabhhsoci").Columns("an_assegno").DefaultValue = "S"
            ds.Tables("tabhhsoci").Columns("an_sottoscr").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_maxsottoscr").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_suptot").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_tipoconf").DefaultValue = "P"
            ds.Tables("tabhhsoci").Columns("an_prsez").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_autofat").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_note1").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_note2").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_note3").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_note4").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_note5").DefaultValue = ""
            ds.Tables("tabhhsoci").Columns("an_tipcon").DefaultValue = "A"
            ds.Tables("tabhhsoci").Columns("an_tipsup").DefaultValue = "P"
            ds.Tables("tabhhsoci").Columns("an_perc1").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_perc2").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_suppar").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_supreimpianto").DefaultValue = 0
            ds.Tables("tabhhsoci").Columns("an_cciaa").DefaultValue = ""

            ' 0 means "no representative": BeforeColUpdate_an_rappresentante treats the value "0"
            ' as clearing the displayed address.
            ds.Tables("tabhhsoci").Columns("an_rappresentante").DefaultValue = 0

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' ColumnChanging handler for the header table, attached in Apri. The generic CheckCellaShort
    ''' runs first, then the method named "BeforeColUpdate_" plus the lower-cased column name is
    ''' called by reflection. For example, an edit of an_codiva runs BeforeColUpdate_an_codiva.
    ''' GetMethod(name) finds only public methods, matches the name case-sensitively and looks at
    ''' the runtime type. A new column validator must therefore be Public, spelled in lower case and
    ''' take (Object, DataColumnChangeEventArgs). Derived classes can add such validators.
    ''' </summary>
    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strError As String = ""
        Dim mi As System.Reflection.MethodInfo
        Dim strMetodo As String

        Try
            ' A failed generic check is turned into an exception so that it goes through the
            ' common error path below, and the per-column validator is not called.
            If Not CheckCellaShort(e, strError) Then Throw New NTSException(strError)

            strMetodo = "BeforeColUpdate_" & e.Column.ColumnName.ToLower()
            mi = Me.GetType().GetMethod(strMetodo)
            If Not mi Is Nothing Then
                ' An exception raised inside the invoked method arrives as a
                ' TargetInvocationException and is handled by the Catch below like any other
                ' error.
                mi.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' ColumnChanging handler for the vineyard grid. It works in a fixed order: unchanged-value
    ''' shortcut, first-edit row initialisation, generic cell check, then reflection dispatch to
    ''' "BeforeColUpdateVIGNETI_" plus the lower-cased column name. The same naming and visibility
    ''' rules apply as in BeforeColUpdate.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strError As String = ""
        Dim mi As System.Reflection.MethodInfo
        Dim strMetodo As String

        Try
            ' When the proposed value equals the stored one, the upper-case column name plus ";"
            ' is stored in strPrevCelValue. AfterColUpdateVIGNETI finds that marker, removes it
            ' and skips its work, so an unchanged cell does not mark the form dirty or trigger
            ' recalculation. For example, retyping 10 into vs_ceppi when it already holds 10
            ' stores "VS_CEPPI;".
            If ValoriUguali(e.ProposedValue.ToString, e.Row.Item(e.Column.ColumnName).ToString) Then
                strPrevCelValue = e.Column.ColumnName.ToUpper & ";"
                Exit Sub
            End If

            ' A vs_progr of 0 marks a grid row that has not been initialised yet, so the first
            ' edit of any other column fills it. VignetiOnAddNewRow sets vs_progr before any other
            ' column. The nested ColumnChanging events raised by its own assignments therefore
            ' already see a non-zero progressive and do not start the initialisation again.
            If e.Column.ColumnName <> "vs_progr" Then
                If NTSCInt(e.Row.Item("vs_progr")) = 0 Then
                    VignetiOnAddNewRow(sender, e)
                End If
            End If

            If Not CheckCellaShort(e, strError) Then Throw New NTSException(strError)

            strMetodo = "BeforeColUpdateVIGNETI_" & e.Column.ColumnName.ToLower()

            mi = Me.GetType().GetMethod(strMetodo)
            If Not mi Is Nothing Then
                mi.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Prepares a new vineyard row on its first edit. It gives the row the next free progressive,
    ''' the current company and account, and a default for every other column. The progressive is
    ''' the highest vs_progr among non-deleted rows plus 1. For example, live rows 1, 2 and 5 and a
    ''' deleted row 7 give 6. The row being edited, if already in the table, counts as 0.
    ''' </summary>
    Public Overridable Sub VignetiOnAddNewRow(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim RowLav() As DataRow = Nothing
        Dim strError As String = ""
        Dim nMaxProg As Integer
        Dim Progr As DataRow

        Try
            'ricerca progressivo
            nMaxProg = 0
            For Each Progr In dsShared.Tables("TABHHVISO").Rows
                ' Deleted rows must be skipped, because reading Item on a Deleted DataRow throws
                ' DeletedRowInaccessibleException.
                If Progr.RowState <> DataRowState.Deleted Then
                    If NTSCInt(Progr.Item("vs_progr")) > nMaxProg Then
                        nMaxProg = NTSCInt(Progr.Item("vs_progr"))
                    End If
                End If
            Next
            e.Row.Item("vs_progr") = nMaxProg + 1
            'inizializza valori
            e.Row.Item("codditt") = strDittaCorrente
            ' vs_conto comes from iConto, so Apri must have run with the correct account before
            ' the grid is edited.
            e.Row.Item("vs_conto") = iConto


            ' Each default is skipped for the column being edited. That column is not written from
            ' inside its own ColumnChanging event; the user's proposed value is stored after the
            ' handler returns. The same guard repeats for every column down to vs_produttivo.
            If e.Column.ColumnName <> "vs_comune" Then e.Row.Item("vs_comune") = ""
            If e.Column.ColumnName <> "vs_istat" Then e.Row.Item("vs_istat") = ""
            If e.Column.ColumnName <> "vs_foglio" Then e.Row.Item("vs_foglio") = ""
            If e.Column.ColumnName <> "vs_mappale" Then e.Row.Item("vs_mappale") = ""
            If e.Column.ColumnName <> "vs_suptotale" Then e.Row.Item("vs_suptotale") = 0
            If e.Column.ColumnName <> "vs_supvitata" Then e.Row.Item("vs_supvitata") = 0
            If e.Column.ColumnName <> "vs_proprio" Then e.Row.Item("vs_proprio") = "S"
            If e.Column.ColumnName <> "vs_vigneto" Then e.Row.Item("vs_vigneto") = ""
            If e.Column.ColumnName <> "vs_annoimpianto" Then e.Row.Item("vs_annoimpianto") = 0
            ' The main grape code defaults to a single space, while the other five codes default
            ' to "". Both count as blank for the Trim checks in the handlers and in
            ' AggiornaTotaleUVE.
            If e.Column.ColumnName <> "vs_codiceuva" Then e.Row.Item("vs_codiceuva") = " "
            If e.Column.ColumnName <> "xx_desuva" Then e.Row.Item("xx_desuva") = ""
            If e.Column.ColumnName <> "vs_matricoladoc" Then e.Row.Item("vs_matricoladoc") = ""
            If e.Column.ColumnName <> "vs_supdoc" Then e.Row.Item("vs_supdoc") = 0
            If e.Column.ColumnName <> "vs_qlidoc" Then e.Row.Item("vs_qlidoc") = 0
            If e.Column.ColumnName <> "vs_codiceuva1" Then e.Row.Item("vs_codiceuva1") = ""
            If e.Column.ColumnName <> "xx_desuva1" Then e.Row.Item("xx_desuva1") = ""
            If e.Column.ColumnName <> "vs_qlidoc1" Then e.Row.Item("vs_qlidoc1") = 0
            If e.Column.ColumnName <> "vs_codiceuva2" Then e.Row.Item("vs_codiceuva2") = ""
            If e.Column.ColumnName <> "xx_desuva2" Then e.Row.Item("xx_desuva2") = ""
            If e.Column.ColumnName <> "vs_qlidoc2" Then e.Row.Item("vs_qlidoc2") = 0
            If e.Column.ColumnName <> "vs_codiceuva3" Then e.Row.Item("vs_codiceuva3") = ""
            If e.Column.ColumnName <> "xx_desuva3" Then e.Row.Item("xx_desuva3") = ""
            If e.Column.ColumnName <> "vs_qlidoc3" Then e.Row.Item("vs_qlidoc3") = 0
            If e.Column.ColumnName <> "vs_codiceuva4" Then e.Row.Item("vs_codiceuva4") = ""
            If e.Column.ColumnName <> "xx_desuva4" Then e.Row.Item("xx_desuva4") = ""
            If e.Column.ColumnName <> "vs_qlidoc4" Then e.Row.Item("vs_qlidoc4") = 0
            If e.Column.ColumnName <> "vs_codiceuva5" Then e.Row.Item("vs_codiceuva5") = ""
            If e.Column.ColumnName <> "xx_desuva5" Then e.Row.Item("xx_desuva5") = ""
            If e.Column.ColumnName <> "vs_qlidoc5" Then e.Row.Item("vs_qlidoc5") = 0
            If e.Column.ColumnName <> "vs_clone" Then e.Row.Item("vs_clone") = ""
            If e.Column.ColumnName <> "vs_pclone" Then e.Row.Item("vs_pclone") = 0
            If e.Column.ColumnName <> "vs_clone2" Then e.Row.Item("vs_clone2") = ""
            If e.Column.ColumnName <> "vs_pclone2" Then e.Row.Item("vs_pclone2") = 0
            If e.Column.ColumnName <> "vs_clone3" Then e.Row.Item("vs_clone3") = ""
            If e.Column.ColumnName <> "vs_pclone3" Then e.Row.Item("vs_pclone3") = 0
            If e.Column.ColumnName <> "vs_clone4" Then e.Row.Item("vs_clone4") = ""
            If e.Column.ColumnName <> "vs_pclone4" Then e.Row.Item("vs_pclone4") = 0
            If e.Column.ColumnName <> "vs_clone5" Then e.Row.Item("vs_clone5") = ""
            If e.Column.ColumnName <> "vs_pclone5" Then e.Row.Item("vs_pclone5") = 0
            If e.Column.ColumnName <> "vs_innesto" Then e.Row.Item("vs_innesto") = ""
            ' The single-letter defaults here must match codes the rest of the program accepts for
            ' these columns; they are copied as-is into the row.
            If e.Column.ColumnName <> "vs_tessitura" Then e.Row.Item("vs_tessitura") = "F"
            If e.Column.ColumnName <> "vs_ph" Then e.Row.Item("vs_ph") = "A"
            If e.Column.ColumnName <> "vs_carbonati" Then e.Row.Item("vs_carbonati") = "A"
            If e.Column.ColumnName <> "vs_sesto" Then e.Row.Item("vs_sesto") = ""
            If e.Column.ColumnName <> "vs_ceppi" Then e.Row.Item("vs_ceppi") = 0
            If e.Column.ColumnName <> "vs_allevamento" Then e.Row.Item("vs_allevamento") = ""
            If e.Column.ColumnName <> "vs_esposizione" Then e.Row.Item("vs_esposizione") = "N"
            If e.Column.ColumnName <> "vs_qualita" Then e.Row.Item("vs_qualita") = "O"
            If e.Column.ColumnName <> "vs_produttivo" Then e.Row.Item("vs_produttivo") = "N"

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Validates the first holder's tax code. The value is upper-cased, and an empty value is
    ''' accepted without checks. The CheckCfpi(3, ...) check runs only when the application currency
    ''' is "EUR" and xx_tpsogiva is "N". A failure shows a message only when xx_omocodice is "N",
    ''' and even then the entered value is kept, not reverted. "And" evaluates both operands, so the
    ''' xx_tpsogiva column must exist even when the currency is not EUR.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_an_codfistitolare1(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim bErr As Boolean = False

        Try
            ' Replacing e.ProposedValue inside ColumnChanging changes what gets stored, so typing
            ' "ab12" saves "AB12". The later checks then see the upper-cased text.
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If
            If e.ProposedValue.ToString <> "" Then
                If oApp.ValutaCorrente.ToUpper = "EUR" And NTSCStr(e.Row.Item("xx_tpsogiva")) = "N" Then
                    If Not oApp.CheckCfpi(3, e.ProposedValue.ToString) Then
                        If NTSCStr(e.Row.Item("xx_omocodice")) = "N" Then
                            ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128738074901626000, "Codice fiscale non corretto")))
                            bErr = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same rules as BeforeColUpdate_an_codfistitolare1, applied to the second holder's tax code; a
    ''' change to one should normally be mirrored in the other.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_an_codfistitolare2(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim bErr As Boolean = False

        Try
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If
            If e.ProposedValue.ToString <> "" Then
                If oApp.ValutaCorrente.ToUpper = "EUR" And NTSCStr(e.Row.Item("xx_tpsogiva")) = "N" Then
                    If Not oApp.CheckCfpi(3, e.ProposedValue.ToString) Then
                        If NTSCStr(e.Row.Item("xx_omocodice")) = "N" Then
                            ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128738074901626000, "Codice fiscale non corretto")))
                            bErr = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Validates the first holder's VAT number with CheckCfpi(2, ...) under the same EUR and
    ''' xx_tpsogiva "N" conditions as the tax-code checks. There is no xx_omocodice exception: an
    ''' invalid number always produces a message, but the value is still accepted.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_an_parivatitolare1(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Try
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If
            If e.ProposedValue.ToString <> "" Then
                If oApp.ValutaCorrente.ToUpper = "EUR" And NTSCStr(e.Row.Item("xx_tpsogiva")) = "N" Then
                    If Not oApp.CheckCfpi(2, e.ProposedValue.ToString) Then
                        ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128738074930642000, "Partiva IVA non corretta")))
                    End If
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same rules as BeforeColUpdate_an_parivatitolare1, for the second holder's VAT number.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_an_parivatitolare2(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Try
            If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If
            If e.ProposedValue.ToString <> "" Then
                If oApp.ValutaCorrente.ToUpper = "EUR" And NTSCStr(e.Row.Item("xx_tpsogiva")) = "N" Then
                    If Not oApp.CheckCfpi(2, e.ProposedValue.ToString) Then
                        ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128738074930642000, "Partiva IVA non corretta")))
                    End If
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
            End If
        End Try

    End Sub

	''' <summary>
	''' Validates the VAT code against TABCIVA and shows its description in xx_codiva. The text "0"
	''' means no code: the description is cleared and the value is accepted without a lookup. An
	''' unknown code produces a message and is replaced by the value already in an_codiva, so the
	''' column keeps its old value. ColumnChanged still fires afterwards, carrying that old value.
	''' </summary>
	Public Overridable Sub BeforeColUpdate_an_codiva(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
		
		Dim strDescr As String = ""
		Dim rstTemp As New DataTable
		
		Try 
			If e.ProposedValue.ToString = "0" Then
				e.Row.Item("xx_codiva") = ""
				Exit Sub
			End If
			
			If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABCIVA", "N", strDescr, rstTemp) Then
				e.Row.Item("xx_codiva") = strDescr
			Else
				ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858000, "Codice IVA inesistente")))
				e.ProposedValue = e.Row.Item("an_codiva")
			End If
		Catch ex As Exception
			If GestErrorCallThrow() Then
				Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
			Else
				ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
				Exit Sub
			End If
		Finally
			' rstTemp is only a scratch table filled by ValCodiceDb; it is emptied in Finally
			' whether the lookup succeeded or not.
			rstTemp.Clear()
		End Try
		
	End Sub
 

    ''' <summary>
    ''' Keeps vineyard area within total area. Both values are compared after NTSCInt, and an equal
    ''' value is allowed. For example, with vs_suptotale 100, a proposed 120 shows a message and
    ''' keeps the previous vs_supvitata, while 100 is accepted.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_supvitata(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strError As String = ""
        Dim rstTemp As New DataTable

        Try
            If NTSCInt(e.ProposedValue) > NTSCInt(e.Row.Item("vs_suptotale")) Then
                ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858022, "La superficie vitata non può essere maggiore della superficie totale.")))
                e.ProposedValue = e.Row.Item("vs_supvitata")
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the area in vs_supdoc within vs_supvitata, using the same revert-on-excess rule.
    ''' AfterColUpdateVIGNETI_vs_supvitata writes vs_supdoc equal to the new vitata value, which
    ''' this check always accepts.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_supdoc(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strError As String = ""
        Dim rstTemp As New DataTable

        Try
            If NTSCInt(e.ProposedValue) > NTSCInt(e.Row.Item("vs_supvitata")) Then
                ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858022, "La superficie DOC non può essere maggiore della superficie vitata.")))
                e.ProposedValue = e.Row.Item("vs_supdoc")
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Normalises the ISTAT code to upper case and fills vs_comune from LeggiComuneIstat. Unlike
    ''' the grape-code validators, an unknown code is kept: only the town name is cleared, and no
    ''' message is shown. A blank or all-space code also clears the town.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_istat(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = e.ProposedValue.ToString().ToUpper Then
                'Nop
            Else
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If

            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("vs_comune") = ""
            Else
                If oCldAnco.LeggiComuneIstat(strDittaCorrente, e.ProposedValue.ToString, strDescr) Then
                    e.Row.Item("vs_comune") = strDescr
                Else
                    e.Row.Item("vs_comune") = ""
                End If
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Validates the main grape code against ARTICO. The value is upper-cased and trimmed before
    ''' the lookup, so "  ab " is looked up and stored as "AB". Blank clears xx_desuva and is
    ''' accepted. An unknown code produces a message and reverts to the stored vs_codiceuva, so
    ''' xx_desuva keeps describing the old code. The trimming matters to AggiornaTotaleUVE, which
    ''' compares codes without trimming.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_codiceuva(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = e.ProposedValue.ToString().ToUpper Then
                'Nop
            Else
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If

            e.ProposedValue = e.ProposedValue.ToString().Trim

            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("xx_desuva") = ""
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("xx_desuva") = strDescr
                Else
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858000, "Codice articolo inesistente")))
                    e.ProposedValue = e.Row.Item("vs_codiceuva")
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Same rules as the main grape code, for the first extra slot; it fills xx_desuva1 and reverts
    ''' vs_codiceuva1.
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_codiceuva1(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = e.ProposedValue.ToString().ToUpper Then
                'Nop
            Else
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If

            e.ProposedValue = e.ProposedValue.ToString().Trim

            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("xx_desuva1") = ""
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("xx_desuva1") = strDescr
                Else
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858000, "Codice articolo inesistente")))
                    e.ProposedValue = e.Row.Item("vs_codiceuva1")
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Same rules for the second extra slot (vs_codiceuva2 and xx_desuva2).
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_codiceuva2(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = e.ProposedValue.ToString().ToUpper Then
                'Nop
            Else
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If

            e.ProposedValue = e.ProposedValue.ToString().Trim

            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("xx_desuva2") = ""
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("xx_desuva2") = strDescr
                Else
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858000, "Codice articolo inesistente")))
                    e.ProposedValue = e.Row.Item("vs_codiceuva2")
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Same rules for the third extra slot (vs_codiceuva3 and xx_desuva3).
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_codiceuva3(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = e.ProposedValue.ToString().ToUpper Then
                'Nop
            Else
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If

            e.ProposedValue = e.ProposedValue.ToString().Trim

            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("xx_desuva3") = ""
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("xx_desuva3") = strDescr
                Else
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858000, "Codice articolo inesistente")))
                    e.ProposedValue = e.Row.Item("vs_codiceuva3")
                End If
            End If


        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Same rules for the fourth extra slot (vs_codiceuva4 and xx_desuva4).
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_codiceuva4(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = e.ProposedValue.ToString().ToUpper Then
                'Nop
            Else
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If

            e.ProposedValue = e.ProposedValue.ToString().Trim

            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("xx_desuva4") = ""
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("xx_desuva4") = strDescr
                Else
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858000, "Codice articolo inesistente")))
                    e.ProposedValue = e.Row.Item("vs_codiceuva4")
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Same rules for the fifth extra slot (vs_codiceuva5 and xx_desuva5).
    ''' </summary>
    Public Overridable Sub BeforeColUpdateVIGNETI_vs_codiceuva5(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = e.ProposedValue.ToString().ToUpper Then
                'Nop
            Else
                e.ProposedValue = e.ProposedValue.ToString().ToUpper
            End If

            e.ProposedValue = e.ProposedValue.ToString().Trim

            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("xx_desuva5") = ""
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("xx_desuva5") = strDescr
                Else
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381603613858000, "Codice articolo inesistente")))
                    e.ProposedValue = e.Row.Item("vs_codiceuva5")
                End If
            End If


        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' After the main grape code changes, its quantity is recomputed as ar_hhresa times vs_supdoc
    ''' divided by 10000. For example, a yield of 120 on 5000 gives 60. A blank code sets the
    ''' quantity to 0. If the lookup fails, the old quantity stays. The totals are rebuilt because
    ''' TABUVA is grouped by this code.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_codiceuva(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("vs_qlidoc") = 0
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    ' rstTemp.Rows(0) is read only after a successful lookup, which ValCodiceDb is
                    ' relied on to have filled. The decimal division keeps fractional quantities,
                    ' for example 85 × 1000 / 10000 = 8.5.
                    e.Row.Item("vs_qlidoc") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.Row.Item("vs_supdoc"))) / 10000
                End If
            End If

            AggiornaTotaleUVE()

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Extra slot 1 uses the same formula, on the row's vs_supdoc, to fill vs_qlidoc1.
    ''' AggiornaTotaleUVE is not called here because the totals depend only on the main code; slots
    ''' 2 to 5 below follow the same pattern.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_codiceuva1(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("vs_qlidoc1") = 0
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("vs_qlidoc1") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.Row.Item("vs_supdoc"))) / 10000
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes vs_qlidoc2 from the yield of vs_codiceuva2 and the row's vs_supdoc, or sets it to
    ''' 0 when the code is blank.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_codiceuva2(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("vs_qlidoc2") = 0
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("vs_qlidoc2") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.Row.Item("vs_supdoc"))) / 10000
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes vs_qlidoc3 from the yield of vs_codiceuva3 and the row's vs_supdoc, or sets it to
    ''' 0 when the code is blank.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_codiceuva3(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("vs_qlidoc3") = 0
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("vs_qlidoc3") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.Row.Item("vs_supdoc"))) / 10000
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub


    ''' <summary>
    ''' Recomputes vs_qlidoc4 from the yield of vs_codiceuva4 and the row's vs_supdoc, or sets it to
    ''' 0 when the code is blank.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_codiceuva4(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("vs_qlidoc4") = 0
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("vs_qlidoc4") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.Row.Item("vs_supdoc"))) / 10000
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes vs_qlidoc5 from the yield of vs_codiceuva5 and the row's vs_supdoc, or sets it to
    ''' 0 when the code is blank.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_codiceuva5(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString.Trim = "" Then
                e.Row.Item("vs_qlidoc5") = 0
            Else
                If oCldAnco.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    e.Row.Item("vs_qlidoc5") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.Row.Item("vs_supdoc"))) / 10000
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Only rows with vs_produttivo "S" count toward TABUVA, so changing this flag in either
    ''' direction requires a full rebuild of the totals.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_produttivo(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strError As String = ""

        Try

            AggiornaTotaleUVE()

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' When the area in vs_supdoc changes, all six quantities are recomputed from the new area,
    ''' then the totals. A zero area or a blank main code only sets vs_qlidoc to 0. In that case
    ''' vs_qlidoc1 to vs_qlidoc5 are left as they were, even when their codes are filled.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_supdoc(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If NTSCDec(e.ProposedValue) = 0 OrElse NTSCStr(e.Row.Item("vs_codiceuva")).Trim = "" Then
                e.Row.Item("vs_qlidoc") = 0
            Else
                If oCldAnco.ValCodiceDb(NTSCStr(e.Row.Item("vs_codiceuva")), strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                    ' e.ProposedValue is the new area, which in ColumnChanged is already stored in
                    ' the row. For example, a yield of 80 on 2500 gives 80 × 2500 / 10000 = 20.
                    e.Row.Item("vs_qlidoc") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.ProposedValue)) / 10000
                End If

                ' Each extra slot is recomputed only if its code is non-blank and found in ARTICO.
                ' The same rstTemp is reused for each lookup, so Rows(0) refers to the article
                ' just looked up.
                If NTSCStr(e.Row.Item("vs_codiceuva1")).Trim <> "" Then
                    If oCldAnco.ValCodiceDb(NTSCStr(e.Row.Item("vs_codiceuva1")), strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                        e.Row.Item("vs_qlidoc1") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.ProposedValue)) / 10000
                    End If
                End If

                If NTSCStr(e.Row.Item("vs_codiceuva2")).Trim <> "" Then
                    If oCldAnco.ValCodiceDb(NTSCStr(e.Row.Item("vs_codiceuva2")), strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                        e.Row.Item("vs_qlidoc2") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.ProposedValue)) / 10000
                    End If
                End If

                If NTSCStr(e.Row.Item("vs_codiceuva3")).Trim <> "" Then
                    If oCldAnco.ValCodiceDb(NTSCStr(e.Row.Item("vs_codiceuva3")), strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                        e.Row.Item("vs_qlidoc3") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.ProposedValue)) / 10000
                    End If
                End If

                If NTSCStr(e.Row.Item("vs_codiceuva4")).Trim <> "" Then
                    If oCldAnco.ValCodiceDb(NTSCStr(e.Row.Item("vs_codiceuva4")), strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                        e.Row.Item("vs_qlidoc4") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.ProposedValue)) / 10000
                    End If
                End If

                If NTSCStr(e.Row.Item("vs_codiceuva5")).Trim <> "" Then
                    If oCldAnco.ValCodiceDb(NTSCStr(e.Row.Item("vs_codiceuva5")), strDittaCorrente, "ARTICO", "S", strDescr, rstTemp) Then
                        e.Row.Item("vs_qlidoc5") = (NTSCDec(rstTemp.Rows(0).Item("ar_hhresa")) * NTSCDec(e.ProposedValue)) / 10000
                    End If
                End If
            End If

            AggiornaTotaleUVE()

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' vs_suptotale feeds tb_suptotale, so any change rebuilds the totals.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_suptotale(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strError As String = ""

        Try
            AggiornaTotaleUVE()
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' When the vineyard area changes and the row already has a non-zero area in vs_supdoc,
    ''' vs_supdoc is set to the same new value. For example, vitata going from 3000 to 2000 with
    ''' supdoc 2500 makes supdoc 2000, while a supdoc of 0 stays 0. Writing vs_supdoc raises its own
    ''' Before/After events, which recompute the quantities and the totals before the call below.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI_vs_supvitata(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strError As String = ""

        Try
            If NTSCInt(e.Row.Item("vs_supdoc")) <> 0 Then
                e.Row.Item("vs_supdoc") = e.ProposedValue
            End If
            AggiornaTotaleUVE()
        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the per-grape totals in TABUVA from the grid. It first zeroes the three area
    ''' columns of all existing TABUVA rows. Then, for every non-deleted row with vs_produttivo "S"
    ''' and a non-blank main code, it adds that row's areas to the matching TABUVA rows, or appends
    ''' a new row if none matches. TABUVA rows are never removed here, so a code no longer used
    ''' stays with zero areas. For example, two productive rows of code X with vitata 1000 and 500
    ''' give tb_supvitata 1500.
    ''' </summary>
    Public Overridable Sub AggiornaTotaleUVE()

        Dim Row As DataRow
        Dim RowVis As DataRow
        Dim RowUVE As DataRow
        Dim RowNew As DataRow

        Dim bFound As Boolean

        Try

            bFound = False

            For Each Row In dsShared.Tables("TABUVA").Rows
                Row.Item("tb_suptotale") = 0
                Row.Item("tb_supvitata") = 0
                Row.Item("tb_supdoc") = 0
            Next

            For Each RowVis In dsShared.Tables("TABHHVISO").Rows
                If RowVis.RowState <> DataRowState.Deleted Then
                    If NTSCStr(RowVis.Item("vs_produttivo")) = "S" Then
                        bFound = False
                        ' Any string that is non-empty after Trim compares greater than "", so
                        ' this test keeps only non-blank codes; the extra grape slots 1 to 5 are
                        ' not counted.
                        If NTSCStr(RowVis.Item("vs_codiceuva")).Trim > "" Then
                            For Each RowUVE In dsShared.Tables("TABUVA").Rows
                                ' Codes are compared exactly, without trimming or case folding.
                                ' Codes entered through the grid are upper-cased and trimmed by
                                ' BeforeColUpdateVIGNETI_vs_codiceuva, which keeps them consistent
                                ' with tb_coduva.
                                If NTSCStr(RowVis.Item("vs_codiceuva")) = NTSCStr(RowUVE.Item("tb_coduva")) Then
                                    bFound = True
                                    RowUVE.Item("tb_suptotale") = NTSCInt(RowUVE.Item("tb_suptotale")) + NTSCInt(RowVis.Item("vs_suptotale"))
                                    RowUVE.Item("tb_supvitata") = NTSCInt(RowUVE.Item("tb_supvitata")) + NTSCInt(RowVis.Item("vs_supvitata"))
                                    RowUVE.Item("tb_supdoc") = NTSCInt(RowUVE.Item("tb_supdoc")) + NTSCInt(RowVis.Item("vs_supdoc"))
                                End If
                            Next
                            If Not bFound Then
                                ' A new TABUVA row takes the vineyard's code and its grape
                                ' description from xx_desuva, and starts from that row's areas.
                                RowNew = dsShared.Tables("TABUVA").NewRow
                                RowNew.Item("tb_coduva") = RowVis.Item("vs_codiceuva")
                                RowNew.Item("xx_descrizione") = RowVis.Item("xx_desuva")
                                RowNew.Item("tb_suptotale") = NTSCInt(RowVis.Item("vs_suptotale"))
                                RowNew.Item("tb_supvitata") = NTSCInt(RowVis.Item("vs_supvitata"))
                                RowNew.Item("tb_supdoc") = NTSCInt(RowVis.Item("vs_supdoc"))
                                dsShared.Tables("TABUVA").Rows.Add(RowNew)
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Validates the representative account against ANAGRA and shows its address in
    ''' xx_rappresentante. The text "0" means none: the address is cleared and the value accepted.
    ''' An account whose an_tipo is "S" is refused and reverted with a message. Otherwise the
    ''' displayed text has four lines: two name lines, the street, then "cap city prov" separated by
    ''' spaces. An unknown account is also reverted.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_an_rappresentante(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim strDescr As String = ""
        Dim rstTemp As New DataTable

        Try
            If e.ProposedValue.ToString = "0" Then
                e.Row.Item("xx_rappresentante") = ""
                Exit Sub
            End If

            If ocldBase.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ANAGRA", "N", strDescr, rstTemp) Then
                If rstTemp.Rows(0).Item("an_tipo").ToString = "S" Then
                    e.ProposedValue = e.Row.Item("an_rappresentante")
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381614304678000, "Il rappresentante deve far parte dei Clienti o dei Fornitori.")))
                Else
                    ' Il nuovo rappresentante va visualizzato come indirizzo industriale
                    strDescr = NTSCStr(rstTemp.Rows(0).Item("an_descr1")) & vbNewLine
                    strDescr = strDescr & NTSCStr(rstTemp.Rows(0).Item("an_descr2")) & vbNewLine
                    strDescr = strDescr & NTSCStr(rstTemp.Rows(0).Item("an_indir")) & vbNewLine
                    strDescr = strDescr & NTSCStr(rstTemp.Rows(0).Item("an_cap")) & " " & NTSCStr(rstTemp.Rows(0).Item("an_citta")) & " " & NTSCStr(rstTemp.Rows(0).Item("an_prov"))
                    e.Row.Item("xx_rappresentante") = strDescr
                End If
            Else
                ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381612052050000, "Codice conto rappresentante inesistente")))
                e.ProposedValue = e.Row.Item("an_rappresentante")
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        Finally
            rstTemp.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' ColumnChanged handler for the header table. If strPrevCelValue holds this column's marker,
    ''' the marker is removed and nothing else happens. Otherwise the form is marked dirty, "GRIAGG"
    ''' is raised with "table§column" so the interface can refresh, the row edit is ended, and
    ''' "AfterColUpdate_" plus the lower-cased column name is dispatched by reflection.
    ''' strPrevCelValue is shared with the vineyard handlers, so a marker is consumed by whichever
    ''' After handler first sees a matching column name.
    ''' </summary>
    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim mi As System.Reflection.MethodInfo
        Dim strMetodo As String

        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                ' Removes exactly the found "NAME;" text, its length plus one for the semicolon.
                ' For example, "VS_CEPPI;" becomes "" after an unchanged edit of vs_ceppi.
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If

            bHasChanges = True
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

            e.Row.EndEdit()
            e.Row.EndEdit()

            strMetodo = "AfterColUpdate_" & e.Column.ColumnName.ToLower()

            mi = Me.GetType().GetMethod(strMetodo)
            If Not mi Is Nothing Then
                mi.Invoke(Me, New Object() {sender, e})
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
            End If
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' ColumnChanged handler for the vineyard grid. It works like AfterColUpdate but dispatches to
    ''' "AfterColUpdateVIGNETI_" plus the lower-cased column name. In this class that covers
    ''' vs_codiceuva to vs_codiceuva5, vs_produttivo, vs_supdoc, vs_suptotale and vs_supvitata. The
    ''' marker set by BeforeColUpdateVIGNETI for an unchanged value makes it skip all of this.
    ''' </summary>
    Public Overridable Sub AfterColUpdateVIGNETI(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim mi As System.Reflection.MethodInfo
        Dim strMetodo As String

        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If

            bHasChanges = True
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

            e.Row.EndEdit()
            e.Row.EndEdit()

            strMetodo = "AfterColUpdateVIGNETI_" & e.Column.ColumnName.ToLower()

            mi = Me.GetType().GetMethod(strMetodo)
            If Not mi Is Nothing Then
                mi.Invoke(Me, New Object() {sender, e})
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
            End If
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Pre-save check used by the save flow. Here it performs no checks and returns True; derived
    ''' classes can override it to refuse a save.
    ''' </summary>
    Public Overrides Function TestPreSalva() As Boolean
        Dim nQta As Integer = 0

        Try

            TestPreSalva = True

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                TestPreSalva = False
                Exit Function
            End If
        End Try

    End Function
	
    ''' <summary>
    ''' Opens the record of account iConto for company strDitta. GetData fills ds, column defaults
    ''' are applied, and the DataSet becomes dsShared. When the header table is empty and iConto is
    ''' positive, a header row is created. The four column-change handlers and the grid row-deleted
    ''' handler are attached only after loading and row creation, so those steps run no validators.
    ''' bHasChanges is reset at the end, so a header row created by Nuovo does not leave the form
    ''' dirty.
    ''' </summary>
    Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean

        Dim bRet As Boolean = False

        Try

            strDittaCorrente = strDitta

            ' A False from GetData ends the method at once: no defaults, no dsShared assignment
            ' and no handlers, so the caller must not edit the DataSet.
            bRet = oCldAnco.GetData(strDittaCorrente, iConto, ds)

            If bRet = False Then
                Apri = False
                Exit Function
            End If

            SetDefaultValue(ds)

            dsShared = ds

            ' With iConto 0 nothing is created and an empty header table stays empty; "And"
            ' evaluates both sides, so the table lookup runs in every case.
            If dsShared.Tables(strNomeTabella).Rows.Count = 0 And iConto > 0 Then
                Me.Nuovo()
                ' The caller's ByRef ds is set to dsShared after Nuovo, so it refers to the
                ' DataSet that now holds the new header row.
                ds = dsShared
            End If

            AddHandler dsShared.Tables("TABHHSOCI").ColumnChanging, AddressOf BeforeColUpdate
            AddHandler dsShared.Tables("TABHHSOCI").ColumnChanged, AddressOf AfterColUpdate
            AddHandler dsShared.Tables("TABHHVISO").ColumnChanging, AddressOf BeforeColUpdateVIGNETI
            AddHandler dsShared.Tables("TABHHVISO").ColumnChanged, AddressOf AfterColUpdateVIGNETI

            ' Deleting a grid row only marks the form dirty; it does not rebuild TABUVA.
            AddHandler dsShared.Tables("TABHHVISO").RowDeleted, AddressOf Me.AfterRowDeletedVIGNETI

            bHasChanges = False

            Apri = True

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Try
            End If
        End Try

    End Function
	
	''' <summary>
	''' Adds a header row whose columns take the defaults set by SetDefaultValue, then writes iConto
	''' into an_conto of Rows(0). Rows(0) is the new row only when the table was empty, as it is
	''' when Apri calls this method.
	''' </summary>
	Public Overrides Sub Nuovo()
		
        Try

            dsShared.Tables(strNomeTabella).Rows.Add(dsShared.Tables(strNomeTabella).NewRow())
            dsShared.Tables(strNomeTabella).Rows(0).Item("an_conto") = iConto

            bHasChanges = True

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Sub
            End If
        End Try
		
	End Sub
	
    ''' <summary>
    ''' Returns the description of account Conf from ANAGRA. 0 and 999999999 return "" without a
    ''' lookup. For an unknown account, a message is shown and the caller's variable is set to 0
    ''' through ByRef. The function's own return variable is passed to ValCodiceDb, so the
    ''' description comes straight from that call.
    ''' </summary>
    Public Overridable Function ValConferente(ByRef Conf As Integer) As String

        ValConferente = ""

        Try
            If Conf = 0 Or Conf = 999999999 Then
                ValConferente = ""
            Else
                If Not ocldBase.ValCodiceDb(Conf.ToString, strDittaCorrente, "ANAGRA", "N", ValConferente, Nothing) Then
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381612052050121, "Codice conferente inesistente")))
                    Conf = 0
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Function
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns the ARTICO description of grape code uva, or "" for a blank or all-space code. An
    ''' unknown code only produces a message, since the code is passed ByVal and cannot be reset for
    ''' the caller. The code is looked up as given, without upper-casing or trimming.
    ''' </summary>
    Public Function ValCoduva(ByVal uva As String) As String

        ValCoduva = ""

        Try
            If uva.Trim = "" Then
                ValCoduva = ""
            Else
                If Not ocldBase.ValCodiceDb(uva, strDittaCorrente, "ARTICO", "S", ValCoduva, Nothing) Then
                    ThrowRemoteEvent(New NTSEventArgs(, oApp.Tr(Me, 128381612052050111, "Codice articolo inesistente")))
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(ex, Me, , oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs(, GestError(ex, Me, , oApp.InfoError)))
                Exit Function
            End If
        End Try

    End Function

    ''' <summary>
    ''' RowDeleted handler for the vineyard grid, attached in Apri; it marks the form dirty only
    ''' when the event's action is Delete.
    ''' </summary>
    Private Sub AfterRowDeletedVIGNETI(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)

        If e.Action = DataRowAction.Delete Then
            bHasChanges = True
        End If

    End Sub

End Class

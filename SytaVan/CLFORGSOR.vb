' Adds agent quota ("assegnato") checks, container-based quantity calculation and commission
' checks to order editing, on top of the inherited order logic. Column-change handlers and the
' pre-save check call TestAssegnato, which reads the quota row through LeggiAssegnato and either
' lets the change pass, blocks it or asks the user. When a type "R" order is opened, ApriOrdine
' subtracts each body row's quantity from the quota table's ordered total and records it in
' Assegnati. RipristinaDocumento adds those amounts back, while SalvaOrdine only empties the list.
' The two PDB_ flags are loaded in LeggiRegistro and decide whether the quantity and commission
' rules run.
Imports System.Data
Imports System.Data.Common
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Imports SytaVan.CLDORGSOR
Imports System.Collections.Generic

Public Class CLFORGSOR
    Inherits CLEORGSOR


#Region "Dichiarazioni"

    ''' <summary>
    ''' One quota adjustment made to TABHHAS: article, agent, delivery year and the quantity
    ''' subtracted. TestPreSalvaTestord also reuses it as a per-article, per-year accumulator and
    ''' leaves the agent field unset there.
    ''' </summary>
    Private Class Assegnato
        Public strcodhhar As String
        Public lcodhhca As Short
        Public nAnno As Integer
        Public dQuant As Decimal
    End Class
    ''' <summary>
    ''' Quota subtractions made when the current order was opened. SalvaAssegnato adds an entry only
    ''' when its UPDATE reports success. The list is emptied by ApriOrdine, NuovoOrdine, SalvaOrdine
    ''' and RipristinaDocumento, so it only ever describes the document now open.
    ''' </summary>
    Private Assegnati As New List(Of Assegnato)

    ''' <summary>
    ''' When set, ec_quant is recomputed from the container's pieces times ec_colli whenever colli
    ''' or the container changes.
    ''' </summary>
    Public PDB_AttivaCtrlQta As Boolean
    ''' <summary>
    ''' When set, TestPreSalvaTestord compares sold and free-goods packages against the agent's
    ''' commission table before saving.
    ''' </summary>
    Public PDB_AttivaCtrlProvv As Boolean

#End Region

    ''' <summary>
    ''' Validates the header document code against TABHHTD and keeps xx_codhhtd in step with it. A
    ''' value that converts to 0 is stored as 0 and clears the description. An unknown code is
    ''' rejected by putting the current column value back into ProposedValue and raising a message
    ''' event. The handler is a Sub, so it never reports failure to its caller.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_TESTA_et_codhhtd(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strCodice As String = ""
        Try
            If CLN__STD.NTSCInt(e.ProposedValue) = 0 Then
                'Azzero il loro descrittivo
                e.ProposedValue = 0
                e.Row.Item("xx_codhhtd") = ""
                Exit Sub
            End If
            ' ValCodiceDb returns the matching description through strCodice, and that description
            ' is written to xx_codhhtd below.
            If oCldGsor.ValCodiceDb(e.ProposedValue.ToString(), strDittaCorrente, "TABHHTD", "N", strCodice, Nothing) = False Then
                'Codice inesistente
                e.ProposedValue = e.Row(e.Column.ColumnName)
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", "Codice documento brisaTra inesistente"))
                Exit Sub
            End If

            'Aggiorno il loro descrittivo
            e.Row.Item("xx_codhhtd") = strCodice

        Catch ex As Exception
            ' GestErrorCallThrow picks between rethrowing as NTSException and reporting the
            ' formatted error through a remote event. Every handler in this class follows the same
            ' pattern.
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs the base validation first and applies the quota check only if it passed. The delivery
    ''' year comes from the row's current ec_datcons, the agent from the header, and the quantity is
    ''' the proposed one. Only this row's quantity is tested. For example, with assegnato 100,
    ''' prenotato 80 and a proposed quantity of 30, availability is -10, so a "B" quota rejects the
    ''' change.
    ''' </summary>
    Public Overrides Function BeforeColUpdate_CORPO_ec_quant(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        BeforeColUpdate_CORPO_ec_quant = MyBase.BeforeColUpdate_CORPO_ec_quant(sender, e)
        If BeforeColUpdate_CORPO_ec_quant Then
            Try
                BeforeColUpdate_CORPO_ec_quant = TestAssegnato(CLN__STD.NTSCDate(e.Row("ec_datcons")).Year, CLN__STD.NTSCStr(e.Row("ec_codart")), CLN__STD.NTSCShort(dttET.Rows(0)("et_codagen")), CLN__STD.NTSCDec(e.ProposedValue))
                If BeforeColUpdate_CORPO_ec_quant = False Then
                    ' A rejected quantity is undone by restoring the current value, so the row
                    ' keeps its previous quantity.
                    e.ProposedValue = e.Row("ec_quant")
                End If

            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                    BeforeColUpdate_CORPO_ec_quant = False
                End If
            End Try
        End If

    End Function
    ''' <summary>
    ''' After packages (colli) change, recomputes ec_quant from the row's container when
    ''' PDB_AttivaCtrlQta is on. A row with no container (code 0 or less) gets quantity 0. The new
    ''' colli value is taken from ProposedValue.
    ''' </summary>
    Public Overrides Function AfterColUpdate_CORPO_ec_colli(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_CORPO_ec_colli = MyBase.AfterColUpdate_CORPO_ec_colli(sender, e)
        If AfterColUpdate_CORPO_ec_colli Then
            Try
                If PDB_AttivaCtrlQta Then
                    If CLN__STD.NTSCShort(e.Row.Item("ec_codhhcn")) > 0 Then
                        e.Row.Item("ec_quant") = PDB_CalcolaQuant(CLN__STD.NTSCShort(e.Row.Item("ec_codhhcn")), CLN__STD.NTSCDec(e.ProposedValue))
                    Else
                        e.Row.Item("ec_quant") = 0
                    End If
                End If
            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                    AfterColUpdate_CORPO_ec_colli = False
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' For a new delivery date, first shows the quota figures for the new year, then re-tests the
    ''' row's current quantity against that year. If the test fails, the date is reverted, because a
    ''' different year can select a different TABHHAS row.
    ''' </summary>
    Public Overrides Function BeforeColUpdate_CORPO_ec_datcons(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        BeforeColUpdate_CORPO_ec_datcons = MyBase.BeforeColUpdate_CORPO_ec_datcons(sender, e)
        If BeforeColUpdate_CORPO_ec_datcons Then
            Try
                VisuaAssegnato(CLN__STD.NTSCStr(e.Row("ec_codart")), CLN__STD.NTSCShort(dttET.Rows(0)("et_codagen")), CLN__STD.NTSCDate(e.ProposedValue))

                'Controllo Assegnato
                BeforeColUpdate_CORPO_ec_datcons = TestAssegnato(CLN__STD.NTSCDate(e.ProposedValue).Year, CLN__STD.NTSCStr(e.Row("ec_codart")), CLN__STD.NTSCShort(dttET.Rows(0)("et_codagen")), CLN__STD.NTSCDec(e.Row("ec_quant")))
                If BeforeColUpdate_CORPO_ec_datcons = False Then
                    e.ProposedValue = e.Row("ec_datcons")
                End If

            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                    BeforeColUpdate_CORPO_ec_datcons = False
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Only refreshes the quota display for the proposed article, using the row's current delivery
    ''' date. This handler adds no rejection of its own: its result is whatever the base validation
    ''' returned, even when an error is reported through an event.
    ''' </summary>
    Public Overrides Function BeforeColUpdate_CORPO_ec_codart(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        BeforeColUpdate_CORPO_ec_codart = MyBase.BeforeColUpdate_CORPO_ec_codart(sender, e)
        If BeforeColUpdate_CORPO_ec_codart Then
            Try
                'Se trovo l'assegnato lo carico
                VisuaAssegnato(CLN__STD.NTSCStr(e.ProposedValue), CLN__STD.NTSCShort(dttET.Rows(0)("et_codagen")), CLN__STD.NTSCDate(e.Row("ec_datcons")))

            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' Validates the container code against TABHHCN and stores its description in ec_deshhcn. The
    ''' description variable starts from the row's current value, so a proposed "0" leaves the
    ''' existing description in place. An unknown code is reverted and reported, but the function
    ''' still returns True. A valid code with PDB_AttivaCtrlQta on recomputes ec_quant from the new
    ''' container and the row's current colli.
    ''' </summary>
    Public Overridable Function BeforeColUpdate_CORPO_ec_codhhcn(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        Dim strDeshhcn As String = ""

        BeforeColUpdate_CORPO_ec_codhhcn = True
        strDeshhcn = CLN__STD.NTSCStr(e.Row("ec_deshhcn"))
        Try
            If e.ProposedValue.ToString <> "0" Then
                If oCldGsor.ValCodiceDb(e.ProposedValue.ToString(), strDittaCorrente, "TABHHCN", "N", strDeshhcn, Nothing) = False Then
                    'Codice inesistente
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", oApp.Tr(Me, 12498118274568814, "Codice contenitore inesistente.")))
                Else
                    If PDB_AttivaCtrlQta Then
                        e.Row.Item("ec_quant") = PDB_CalcolaQuant(CLN__STD.NTSCShort(e.ProposedValue), CLN__STD.NTSCDec(e.Row.Item("ec_colli")))
                    End If
                End If
            End If
            e.Row.Item("ec_deshhcn") = strDeshhcn

            BeforeColUpdate_CORPO_ec_codhhcn = True
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                BeforeColUpdate_CORPO_ec_codhhcn = False
            End If
        End Try
    End Function
#Region "Gestione Assegnato"
    ''' <summary>
    ''' Sends a "VisAssegna" event whose text is "assegnato|prenotato|disponibile", for example
    ''' "100|80|20". The figures are read only for type "R" documents and article codes other than
    ''' "D" and "M". In every other case the event still fires, with "0|0|0". The control value from
    ''' LeggiAssegnato is read but not used here.
    ''' </summary>
    Public Overridable Sub VisuaAssegnato(ByVal strCodart As String, ByVal nAgente As Short, ByVal DataConsegna As Date)
        Dim nAssegnato As Integer = 0
        Dim nPrenotato As Integer = 0
        Dim lDisponibile As Integer = 0
        Dim strtest As String = "N"
        Try
            If dttET.Rows(0)("et_tipork").ToString() = "R" AndAlso strCodart <> "D" AndAlso strCodart <> "M" Then
                LeggiAssegnato(strCodart, nAgente, DataConsegna.Year, nAssegnato, nPrenotato, strtest)
                ' Availability here does not subtract the quantity of the row being edited, unlike
                ' TestAssegnato.
                lDisponibile = nAssegnato - nPrenotato
            End If
            Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("VisAssegna", String.Format("{0}|{1}|{2}", nAssegnato.ToString(), nPrenotato.ToString(), lDisponibile.ToString())))
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns the assigned quantity, the ordered quantity and the upper-cased control flag for an
    ''' article and agent through ByRef parameters. The outputs are reset to 0, 0 and "N" first, so
    ''' any path that finds no row reports no quota and no check.
    ''' </summary>
    Public Overridable Sub LeggiAssegnato(ByVal strCodart As String, ByVal nAgente As Short, ByVal AnnoConsegna As Integer, _
                                          ByRef nAssegnato As Integer, ByRef nPrenotato As Integer, ByRef strTest As String)
        Dim dstar As DataSet
        Dim strin As String

        Try
            nAssegnato = 0
            nPrenotato = 0
            strTest = "N"
            If dttET.Rows(0)("et_tipork").ToString() = "R" AndAlso strCodart <> "D" AndAlso strCodart <> "M" Then
                dstar = Nothing
                ' A row with tb_anno = 0 takes precedence. The row for the specific delivery year
                ' is queried only when this lookup does not return exactly one row.
                strin = String.Format("tb_anno = {0} AND tb_codhhar = '{1}' AND tb_codhhcage = {2}", 0, Replace(strCodart, "'", "''"), nAgente)
                oCldGsor.LeggiTabellaSemplice(strDittaCorrente, "TABHHAS", dstar, False, strin)
                ' Exactly one matching row is required. If two rows match, the result is treated
                ' as not found and falls through to the yearly lookup.
                If dstar.Tables(0).Rows.Count = 1 Then
                    nAssegnato = CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_qtaasse"))
                    nPrenotato = CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_qtaord"))
                    strTest = CLN__STD.NTSCStr(dstar.Tables(0).Rows(0)("tb_controllo")).ToUpper()
                Else
                    ' Yearly fallback. If this lookup also does not return exactly one row, the
                    ' zero defaults set above remain.
                    strin = String.Format("tb_anno = {0} AND tb_codhhar = '{1}' AND tb_codhhcage = {2}", AnnoConsegna, Replace(strCodart, "'", "''"), nAgente)
                    oCldGsor.LeggiTabellaSemplice(strDittaCorrente, "TABHHAS", dstar, False, strin)
                    If dstar.Tables(0).Rows.Count = 1 Then
                        nAssegnato = CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_qtaasse"))
                        nPrenotato = CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_qtaord"))
                        strTest = CLN__STD.NTSCStr(dstar.Tables(0).Rows(0)("tb_controllo")).ToUpper()
                    End If
                End If
            End If

        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Decides whether a quantity fits the agent's quota. Availability is assegnato minus prenotato
    ''' minus the quantity converted to an integer. Control "N" always passes, "B" blocks when
    ''' availability is negative, and "S" asks the user and passes only on "YES". Any other control
    ''' value passes. Quantity 0 and article codes "D" and "M" skip the check. An error handled
    ''' without rethrowing also returns True.
    ''' </summary>
    Public Overridable Function TestAssegnato(ByVal AnnoConsegna As Integer, ByVal strCodart As String, ByVal lCodcage As Short, ByVal dQuant As Decimal) As Boolean
        Dim lAssegnato As Integer, lPrenotato As Integer, lDisponibile As Integer = 0
        Dim strTest As String = "N"


        TestAssegnato = True
        lAssegnato = 0 : lPrenotato = 0 : lDisponibile = 0


        Try
            ' CBool on the decimal is True for any non-zero quantity, so zero quantities never
            ' read the quota table.
            If strCodart <> "D" And strCodart <> "M" And CBool(dQuant) Then 'Serve ad assicurarmi che il codice articolo sia valido

                LeggiAssegnato(strCodart, lCodcage, AnnoConsegna, lAssegnato, lPrenotato, strTest)

                lDisponibile = lAssegnato - lPrenotato - CLN__STD.NTSCInt(dQuant)

                Select Case strTest
                    Case "N"
                        TestAssegnato = True
                    Case "B"
                        If lDisponibile < 0 Then
                            Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", oApp.Tr(Me, 127791222647831250, "Attenzione: superato l'assegnato per l'agente articolo |'" & strCodart & "|. Impossibile continuare")))
                            TestAssegnato = False
                        End If

                    Case "S"
                        'Visualizzare msg per la conferma
                        If lDisponibile < 0 Then
                            ' The answer comes back through RetValue on the same event object
                            ' after ThrowRemoteEvent returns, so the handler must fill it
                            ' synchronously.
                            Dim objTracer As New NTSEventArgs("MSG_YESNO", oApp.Tr(Me, 127794731647831250, "Attenzione: superato l'assegnato per l'agente articolo |'" & strCodart & "|: Confermare ugualmente?"))
                            Me.ThrowRemoteEvent(objTracer)
                            TestAssegnato = CBool(objTracer.RetValue = "YES")
                        End If
                End Select

            End If
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                TestAssegnato = True
            End If
        End Try
    End Function
    ''' <summary>
    ''' After the base class opens the order, subtracts each body row's quantity from tb_qtaord for
    ''' type "R" documents. This keeps quantities already in the order from being counted twice when
    ''' rows are re-tested during editing. Each successful subtraction is remembered in Assegnati so
    ''' RipristinaDocumento can reverse it. If an error is reported without rethrowing, the order
    ''' still counts as opened.
    ''' </summary>
    Public Overrides Function ApriOrdine(ByVal strDitta As String, ByVal bNew As Boolean, ByVal strTipoDoc As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer, ByRef ds As DataSet) As Boolean
        ApriOrdine = MyBase.ApriOrdine(strDitta, bNew, strTipoDoc, nAnno, strSerie, lNumdoc, ds)
        If ApriOrdine Then
            Try
                Assegnati.Clear()
                If strTipoDoc = "R" AndAlso ds.Tables("CORPO").Rows.Count > 0 Then
                    For Each row As DataRow In ds.Tables("CORPO").Rows
                        ' Every row uses the header agent and the year of its own delivery date.
                        ' SalvaAssegnato ignores rows with zero quantity, agent 0 or article
                        ' "D"/"M".
                        Me.SalvaAssegnato("CANCELLA", CLN__STD.NTSCDate(row.Item("ec_datcons")).Year, CLN__STD.NTSCStr(row.Item("ec_codart")), CLN__STD.NTSCShort(ds.Tables("TESTA").Rows(0).Item("et_codagen")), CLN__STD.NTSCDec(row.Item("ec_quant")), strDitta)
                    Next
                End If
            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                    ApriOrdine = True
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' Adjusts tb_qtaord in TABHHAS for one article, agent and year. "CANCELLA" subtracts the
    ''' quantity and records it, "RIPRISTINA" adds it back without recording anything, and any other
    ''' operation does nothing. The WHERE clause matches both the year-0 row and the specific-year
    ''' row, so both can change together. Quotes in the company and article codes are doubled, and
    ''' the quantity is written with invariant culture so a decimal comma never reaches the SQL.
    ''' </summary>
    Public Overridable Sub SalvaAssegnato(ByVal strOperazione As String, ByVal nAnno As Integer, ByVal strCodart As String, ByVal lCodcage As Short, ByVal dQuant As Decimal, ByVal strDitta As String)
        Dim strsql As String = ""
        Dim NewAssegnato As Assegnato
        Try
            If strCodart <> "M" And strCodart <> "D" And CBool(dQuant) And CBool(lCodcage) Then
                If strOperazione = "CANCELLA" Then

                    strsql = String.Format("UPDATE TABHHAS SET tb_qtaord = (tb_qtaord - {4}) WHERE codditt = '{0}' AND (tb_anno = 0 OR tb_anno = {1}) AND tb_codhhar='{2}' AND tb_codhhcage={3}", Replace(strDitta, "'", "''"), nAnno, Replace(strCodart, "'", "''"), lCodcage, dQuant.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    ' The adjustment is recorded only if Execute reports success, so a failed
                    ' subtraction is never added back later.
                    If oCldGsor.Execute(strsql) Then
                        NewAssegnato = New Assegnato
                        NewAssegnato.strcodhhar = strCodart
                        NewAssegnato.lcodhhca = lCodcage
                        NewAssegnato.nAnno = nAnno
                        NewAssegnato.dQuant = dQuant
                        Assegnati.Add(NewAssegnato)
                    End If
                End If
                If strOperazione = "RIPRISTINA" Then

                    strsql = String.Format("UPDATE TABHHAS SET tb_qtaord = (tb_qtaord + {4}) WHERE codditt = '{0}' AND (tb_anno = 0 OR tb_anno = {1}) AND tb_codhhar='{2}' AND tb_codhhcage={3}", Replace(strDitta, "'", "''"), nAnno, Replace(strCodart, "'", "''"), lCodcage, dQuant.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    oCldGsor.Execute(strsql)

                End If
            End If
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try

    End Sub
#End Region

#Region "Recupero Ordine"
    ''' <summary>
    ''' After a successful save, forgets the subtractions made at opening, so a later
    ''' RipristinaDocumento will not add them back to tb_qtaord.
    ''' </summary>
    Public Overrides Function SalvaOrdine(ByVal strState As String) As Boolean
        SalvaOrdine = MyBase.SalvaOrdine(strState)
        If SalvaOrdine Then
            Try
                Assegnati.Clear()
                ' Return True exits immediately, which is the same as leaving the base result
                ' (already True here) in place.
                Return True
            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                    SalvaOrdine = False
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' Adds back every quantity subtracted at opening, empties the list, and only then runs the
    ''' base restore. If an error is reported without rethrowing, the base restore is skipped and
    ''' False is returned. The list is not cleared in that case, so a repeated call could add some
    ''' quantities back twice.
    ''' </summary>
    Public Overrides Function RipristinaDocumento() As Boolean
        RipristinaDocumento = True
        Try
            For Each Item As Assegnato In Me.Assegnati
                SalvaAssegnato("RIPRISTINA", Item.nAnno, Item.strcodhhar, Item.lcodhhca, Item.dQuant, Me.strDittaCorrente)
            Next

            Assegnati.Clear()
            RipristinaDocumento = True
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                RipristinaDocumento = False
            End If
        End Try

        If RipristinaDocumento Then
            RipristinaDocumento = MyBase.RipristinaDocumento
        End If
    End Function
#End Region

    ''' <summary>
    ''' After the base class creates the order, empties Assegnati and presets the header document
    ''' code from the TABHHDIBE row with tb_coddibe = 1. The document type picks the source column:
    ''' "R" gives tb_codic, "O" tb_codof, "Q" tb_codp, "A" tb_codop, "Y" tb_codip and "X" tb_codit.
    ''' Any other type, or no unique defaults row, leaves et_codhhtd as the base class set it.
    ''' </summary>
    Public Overrides Function NuovoOrdine(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer) As Boolean
        Dim strCampo As String
        Dim dstar As DataSet
        Dim strin As String

        NuovoOrdine = MyBase.NuovoOrdine(strDitta, strTipoDoc, nAnno, strSerie, lNumdoc)
        If NuovoOrdine Then
            Try
                Assegnati.Clear()
                strCampo = ""
                Select Case strTipoDoc
                    Case "R"
                        strCampo = "tb_codic"
                    Case "O"
                        strCampo = "tb_codof"
                    Case "Q"
                        strCampo = "tb_codp"
                    Case "A"
                        strCampo = "tb_codop"
                    Case "Y"
                        strCampo = "tb_codip"
                    Case "X"
                        strCampo = "tb_codit"
                    Case Else
                        strCampo = ""
                End Select

                ' String comparison: it is true for any non-empty column name, so unknown document
                ' types skip the lookup.
                If strCampo > "" Then
                    dstar = Nothing
                    strin = "tb_coddibe = 1"
                    oCldGsor.LeggiTabellaSemplice(strDittaCorrente, "TABHHDIBE", dstar, False, strin)
                    If dstar.Tables(0).Rows.Count = 1 Then
                        dttET.Rows(0)("et_codhhtd") = dstar.Tables(0).Rows(0)(strCampo)
                    End If

                End If

            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                    NuovoOrdine = True
                End If
            End Try
        End If
    End Function

#Region "Gestione controlli"
    ''' <summary>
    ''' Pre-save check for type "R" orders, run only if the base check passed. First it totals
    ''' packages: rows with ec_stasino "M" or "X" count as sold, all others as free goods.
    ''' Quantities are then summed per article and year, and each total is tested with TestAssegnato
    ''' for the header agent, stopping at the first refusal. For example, two rows of article A in
    ''' the same year with 20 and 30 are tested once as 50. Finally the optional commission check
    ''' may ask the user.
    ''' </summary>
    Public Overrides Function TestPreSalvaTestord() As Boolean
        Dim objTracer As NTSEventArgs
        Dim lSconti As Integer = 0, lVenduti As Integer = 0, lProvv As Decimal = 0

        TestPreSalvaTestord = MyBase.TestPreSalvaTestord
        If TestPreSalvaTestord Then
            Try
                If dttET.Rows(0)("et_tipork").ToString() = "R" Then

                    ' Carico l'array dei dati da controllare
                    Dim bFound As Boolean
                    Dim lAnno As Integer
                    Dim dQuant As Decimal
                    Dim strCodart As String
                    Dim AssegnatoFiltrato As New List(Of Assegnato)
                    For Each rowec As DataRow In dttEC.Rows
                        ' ec_colli is converted to an integer before summing, so fractional
                        ' package counts are not carried into the totals.
                        If CLN__STD.NTSCStr(rowec.Item("ec_stasino")) = "M" Or CLN__STD.NTSCStr(rowec.Item("ec_stasino")) = "X" Then
                            lVenduti += CLN__STD.NTSCInt(rowec.Item("ec_colli"))
                        Else
                            lSconti += CLN__STD.NTSCInt(rowec.Item("ec_colli"))
                        End If
                        strCodart = CLN__STD.NTSCStr(rowec.Item("ec_codart"))
                        lAnno = CLN__STD.NTSCDate(rowec.Item("ec_datcons")).Year
                        dQuant = CLN__STD.NTSCDec(rowec.Item("ec_quant"))
                        If strCodart <> "D" AndAlso strCodart <> "M" Then
                            bFound = False
                            ' Linear search keyed on article and year only, which is enough
                            ' because every row shares the header's agent.
                            For Each Item As Assegnato In AssegnatoFiltrato
                                If Item.strcodhhar = strCodart AndAlso Item.nAnno = lAnno Then
                                    Item.dQuant += dQuant
                                    bFound = True
                                    Exit For
                                End If
                            Next
                            If Not bFound Then
                                Dim objAssegnato As New Assegnato
                                objAssegnato.dQuant = dQuant
                                objAssegnato.nAnno = lAnno
                                objAssegnato.strcodhhar = strCodart
                                AssegnatoFiltrato.Add(objAssegnato)
                            End If
                        End If
                    Next

                    For Each Item As Assegnato In AssegnatoFiltrato
                        TestPreSalvaTestord = Me.TestAssegnato(Item.nAnno, Item.strcodhhar, CLN__STD.NTSCShort(dttET.Rows(0)("et_codagen")), Item.dQuant)
                        If Not TestPreSalvaTestord Then Exit For
                    Next


                    ' The commission check runs only when quotas passed and at least one sold
                    ' package exists.
                    If PDB_AttivaCtrlProvv AndAlso TestPreSalvaTestord Then
                        If lVenduti > 0 Then
                            lProvv = PDB_ControllaProvvigioni(lVenduti, lSconti, CLN__STD.NTSCShort(dttET.Rows(0)("et_codagen")))
                            If lProvv <> 0 Then
                                ' The question asks whether to edit before saving, so the save
                                ' goes ahead only on a "NO" answer.
                                objTracer = New NTSEventArgs("MSG_YESNO", oApp.Tr(Me, 127794731647831475, "Attenzione: la percentuale provvigione da applicare dovrebbe essere pari a |" & lProvv.ToString & "|: si desidera modificare il documento prima di salvare?"))
                                Me.ThrowRemoteEvent(objTracer)
                                TestPreSalvaTestord = CBool(objTracer.RetValue = "NO")
                            End If
                            ' A result of 0 means no commission slot matched the current
                            ' sold/free-goods combination, or the slot's percentage is itself 0.
                            If lProvv = 0 Then
                                objTracer = New NTSEventArgs("MSG_YESNO", oApp.Tr(Me, 127794731647838614, "Attenzione: Sconto merce applicato senza corrispondenza tra Venduto/Provvigione, si desidera modificare il documento prima di salvare?"))
                                Me.ThrowRemoteEvent(objTracer)
                                TestPreSalvaTestord = CBool(objTracer.RetValue = "NO")
                            End If
                        End If

                    End If
                End If

            Catch ex As Exception
                If CLN__STD.GestErrorCallThrow() Then
                    Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
                Else
                    Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                    TestPreSalvaTestord = True
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' Loads the two option flags per company after the base settings. Each value from
    ''' GetSettingBusDitt is converted with CBool, so the stored setting has to be a value CBool
    ''' accepts.
    ''' </summary>
    Public Overrides Sub LeggiRegistro()
        MyBase.LeggiRegistro()
        PDB_AttivaCtrlQta = CBool(oCldGsor.GetSettingBusDitt(strDittaCorrente, "Bsorgsor", "Opzioni", ".", "PDB_AttivaCtrlQta", "0", " ", CStr(CInt(True))))
        PDB_AttivaCtrlProvv = CBool(oCldGsor.GetSettingBusDitt(strDittaCorrente, "Bsorgsor", "Opzioni", ".", "PDB_AttivaCtrlProvv", "0", " ", CStr(CInt(False))))
    End Sub
    ''' <summary>
    ''' Returns the quantity as the container's tb_pezzi times colli, for example 12 pieces by 3
    ''' colli gives 36. The result is 0 when the container code is 0, when TABHHCN does not return
    ''' exactly one row, or when an error is reported without rethrowing.
    ''' </summary>
    Public Overridable Function PDB_CalcolaQuant(ByVal codhhcn As Short, ByVal colli As Decimal) As Decimal
        Dim dstar As DataSet
        Dim strin As String
        Dim nPezzi As Integer = 0

        PDB_CalcolaQuant = 0
        nPezzi = 0
        Try
            If codhhcn = 0 Then
                PDB_CalcolaQuant = 0
            Else
                dstar = Nothing
                strin = String.Format("tb_codhhcn = {0}", codhhcn)
                oCldGsor.LeggiTabellaSemplice(strDittaCorrente, "TABHHCN", dstar, False, strin)
                If dstar.Tables(0).Rows.Count = 1 Then
                    nPezzi = CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_pezzi"))
                    PDB_CalcolaQuant = nPezzi * colli
                End If
            End If

        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                PDB_CalcolaQuant = 0
            End If
        End Try
    End Function
    ''' <summary>
    ''' Looks up the agent's single TABHHVP row and compares the sold and free-goods totals with
    ''' twelve tb_quant_n and tb_scmerce_n slots. The matching slot's tb_pprov_n percentage is
    ''' returned. Slots are checked in order without stopping, so if several match, the
    ''' highest-numbered one wins. For example, sold 10 and free 2 matching only slot 3 with 5
    ''' returns 5. No match, or not exactly one row, returns 0.
    ''' </summary>
    Private Function PDB_ControllaProvvigioni(ByVal lVenduti As Integer, ByVal lSconti As Integer, ByVal nAgente As Short) As Decimal
        Dim dstar As DataSet
        Dim strin As String

        PDB_ControllaProvvigioni = 0
        Try
            dstar = Nothing
            strin = String.Format("tb_codcage = {0} and codditt = '{1}'", nAgente, Replace(strDittaCorrente, "'", "''"))
            oCldGsor.LeggiTabellaSemplice(strDittaCorrente, "TABHHVP", dstar, False, strin)
            If dstar.Tables(0).Rows.Count = 1 Then
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_1")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_1")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_1"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_2")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_2")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_2"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_3")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_3")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_3"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_4")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_4")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_4"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_5")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_5")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_5"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_6")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_6")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_6"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_7")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_7")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_7"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_8")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_8")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_8"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_9")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_9")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_9"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_10")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_10")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_10"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_11")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_11")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_11"))
                End If
                If CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_quant_12")) = lVenduti And CLN__STD.NTSCInt(dstar.Tables(0).Rows(0)("tb_scmerce_12")) = lSconti Then
                    PDB_ControllaProvvigioni = CLN__STD.NTSCDec(dstar.Tables(0).Rows(0)("tb_pprov_12"))
                End If
            End If

        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New CLE__STD.NTSEventArgs("", CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False)))
                PDB_ControllaProvvigioni = 0
            End If
        End Try
    End Function

#End Region

End Class

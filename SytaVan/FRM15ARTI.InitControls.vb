' Sets up the article form's wine-specific fields, grids and toolbar, links the form to its
' article entity, and saves that entity after the user confirms. InitControls runs its whole setup
' between two InitControlsBeginEndInit calls, and any failure is routed to CLN__STD.GestError.
' InitEntity stores the entity in oCleArti and subscribes GestisciEventiEntity to its RemoteEvent.
' Salva reads oCleArti, so InitEntity must run before it. Salva returns a Boolean so callers can
' tell whether the record was saved or needed no saving.
Imports BaseReports
Imports Microsoft.Win32
Imports System.Data.Sql
Imports BaseForms
Imports System.Data.SqlClient

Imports SytaVan.CFrameWork
Imports SytaVan.CLE__STD
Imports SytaVan.CLI__STD
Imports SytaVan.History
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports BaseEntities
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class FRM15ARTI
    Inherits FRM__CHIL


    ''' <summary>
    ''' Configures every editor, grid column and required flag, then runs the "InitControls" script,
    ''' so the script sees fully configured controls.
    ''' </summary>
    Public Overridable Sub InitControls()
        ' Pairs with the True call at the end of the method, which sits after the outer Try/Catch
        ' and so runs even when setup throws.
        InitControlsBeginEndInit(Me, False) 'parto col flag a false!!!!!
        Try
            Try
                ' All six glyphs load inside one inner Try. If save.gif is missing, the exception
                ' skips the other five icons, and the empty Catch lets setup continue with the
                ' editors.
                tlbSalva.Glyph = System.Drawing.Image.FromFile(oApp.ChildImageDir & "\save.gif")
                tlbRipristina.Glyph = System.Drawing.Image.FromFile(oApp.ChildImageDir & "\restore.gif")
                tlbRecordCancella.Glyph = System.Drawing.Image.FromFile(oApp.ChildImageDir & "\recdelete.gif")
                tlbRecordRipristina.Glyph = System.Drawing.Image.FromFile(oApp.ChildImageDir & "\recrestore.gif")
                tlbGuida.Glyph = System.Drawing.Image.FromFile(oApp.ChildImageDir & "\help.gif")
                tlbEsci.Glyph = System.Drawing.Image.FromFile(oApp.ChildImageDir & "\exit.gif")
            Catch ex As Exception
            End Try

            'Azzero impostazioni precedenti del controllo Toolbars
            tlbMain.NTSSetToolTip()

            ' Numeric editors get a caption from oApp.Tr (a numeric id plus default text), a
            ' display format (oApp.FormatImporti, oApp.FormatQta or a literal "0"), then three
            ' numbers. For example, Annata gets "0", 4, 0, 9999 and Resa gets "0", 9, 0, 99999.
            edAr_hhgradalc.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174001, "Grado alcolico effettivo"), oApp.FormatImporti, 5, 0, 99)
            edAr_hhlitri.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174002, "Capacità litri"), oApp.FormatQta, 8, 0, 9999)
            edAr_hhgradalcpot.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174003, "Grado alcolico potenziale"), oApp.FormatImporti, 5, 0, 99)
            edAr_hhgradomin.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174004, "Grado alcolico minimo"), oApp.FormatImporti, 5, 0, 99)
            edAr_hhresa.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174005, "Resa Kg/ha"), "0", 9, 0, 99999)
            edAr_hhannata.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174006, "Annata"), "0", 4, 0, 9999)
            edAr_hhpercsupdoc.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174007, "Percentuale supero DOC"), "0", 2, 0, 99)
            edAr_hhnumerodocgfin.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174008, "Numero finale DOCG"), "0", 8, 0, 99999999)
            edAr_hhnumerodocgini.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174009, "Numero iniziale DOCG"), "0", 8, 0, 99999999)
            ' Combo boxes get only a caption here; their item lists are not filled in this method.
            cbAr_hhtipoart.NTSSetParam(oApp.Tr(Me, 129055175454174010, "Tipo Articolo"))
            cbAr_hhvalorizz.NTSSetParam(oApp.Tr(Me, 129055175454174011, "Valorizzazione"))
            cbAr_hhgruppouva.NTSSetParam(oApp.Tr(Me, 129055175454174012, "Raggruppamento"))
            ' Checkboxes get a caption plus two values, "S" and "N", so the bound field holds one
            ' of these two strings.
            ckAr_hhstampadaa.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174013, "Stampa su DAA"), "S", "N")
            ckAr_hhstarimb.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174014, "Stampa su reg. Imbottigl."), "S", "N")
            ckAr_hhstarmaf.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174015, "Stampa su reg. MAF"), "S", "N")
            ckAr_hhstarmcr.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174016, "Stampa su reg. MCR"), "S", "N")
            ckAr_hhvuoto.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174017, "Vuoto"), "S", "N")
            edAr_hhcodviti.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174018, "Codice vitigno"), "0", 4, 0, 9999)
            ' Each code editor that takes a zoom key is set up in two steps: NTSSetParam first,
            ' then NTSSetParamZoom with a ZOOMTABHH key.
            edAr_hhcodviti.NTSSetParamZoom("ZOOMTABHHVI")  'ZOOM HOTKEY
            edAr_hhcodcols.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174019, "Codice colore"), "0", 4, 0, 9999)
            edAr_hhcodcols.NTSSetParamZoom("ZOOMTABHHCV") 'ZOOM HOTKEY
            edAr_hhcoddenom.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174020, "Codice denominazione"), "0", 4, 0, 9999)
            edAr_hhcoddenom.NTSSetParamZoom("ZOOMTABHHCD")    'ZOOM HOTKEY
            edAr_hhcodregione.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174021, "Codice regione"), "0", 4, 0, 9999)
            edAr_hhcodregione.NTSSetParamZoom("ZOOMTABHHCR")  'ZOOM HOTKEY
            ' Text editors take a caption, a number and True. The numbers differ per field, for
            ' example 20 here, 30 for the coded fields and 250 for the descriptive ones.
            edAr_hhmetodospu.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174022, "Metodo spumante"), 20, True)
            edAr_hhnaturaspu.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174023, "Natura spumante"), 20, True)
            edAr_hhcodconf.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174024, "Codice confezione"), 10, True)
            edAr_hhseriedocgfin.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174025, "Serie finale DOCG"), 5, True)
            edAr_hhseriedocgini.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174026, "Serie finale DOCG"), 5, True)
            edAr_hhzonadoc.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174027, "Zona DOC"), 4, True)
            edAr_hhalboiscrizione.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174028, "Codice albo iscrizione"), 2, True)
            edAr_hhtipovinificazione.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174029, "Tipo vinificazione"), 1, True)
            edAr_hhzonadoc.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174030, "Zona DOC"), 4, True)
            ' The supero article editor is the only one set up through NTSSetParamTabe rather than
            ' NTSSetParam.
            edAr_hhartsupero.NTSSetParamTabe(oMenu, oApp.Tr(Me, 129055175454174031, "Codice articolo supero"), 1, True)
            edAr_hhcpa.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174032, "Codice CPA"), 4, True)
            edAr_hhtaric.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174033, "Codice TARIC"), 2, True)
            edAr_hhcadd.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174034, "Codice CADD"), 4, True)
            edAr_hhcodcont.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174035, "Codice pallet"), "0", 4, 0, 9999)
            edAr_hhcodcont.NTSSetParamZoom("ZOOMTABHHCN") 'ZOOM HOTKEY
            edAr_hhidtelematico.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454334018, "ID Telematico"), 30, True)
            edAr_hhcodcategoria.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454334018, "Categoria"), 30, True)
            edAr_hhcodcategoria.NTSSetParamZoom("ZOOMTABHHCT") 'ZOOM HOTKEY
            edAr_hhcodcolore.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454344018, "Codice Colore"), 30, True)
            edAr_hhcodcolore.NTSSetParamZoom("ZOOMTABHHCO") 'ZOOM HOTKEY
            edAr_hhcodzonaviticola.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454354018, "Codice Zona Viticola"), 30, True)
            edAr_hhcodzonaviticola.NTSSetParamZoom("ZOOMTABHHZV") 'ZOOM HOTKEY
            edAr_hhattocert.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454364018, "Atto/Certificato "), 30, True)
            edAr_hhattocert.NTSSetParamZoom("ZOOMTABHHAC") 'ZOOM HOTKEY
            edAr_hhcodclassificazione.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454374018, "Codice Classificazione"), 30, True)
            edAr_hhcodclassificazione.NTSSetParamZoom("ZOOMTABHHCL") 'ZOOM HOTKEY
            edAr_hhcodDOPIGP.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454384018, "Codice DOP-IGP"), 30, True)
            edAr_hhcodDOPIGP.NTSSetParamZoom("ZOOMTABHHDI") 'ZOOM HOTKEY
            edAr_hhprovenienza.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454394018, "Provenienza"), 30, True)
            edAr_hhprovenienza.NTSSetParamZoom("ZOOMTABHHPR") 'ZOOM HOTKEY
            edAr_hhcodsottozona.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454404018, "Codice Sottozona/Zona"), 30, True)
            edAr_hhcodsottozona.NTSSetParamZoom("ZOOMTABHHSZ") 'ZOOM HOTKEY
            edAr_hhcodvigna.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454414018, "Codice vigna "), 30, True)
            edAr_hhcodvigna.NTSSetParamZoom("ZOOMTABHHVG") 'ZOOM HOTKEY
            edAr_hhcodbiologico.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454424018, "Codice Biologico"), 30, True)
            edAr_hhcodbiologico.NTSSetParamZoom("ZOOMTABHHBI") 'ZOOM HOTKEY
            edAr_hhcodtenorezucchero.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454434018, "Codice Tenore zucchero"), 30, True)
            edAr_hhcodtenorezucchero.NTSSetParamZoom("ZOOMTABHHTZ") 'ZOOM HOTKEY
            edAr_hhcodstatofisico.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454444018, "Codice Stato fisico"), 30, True)
            edAr_hhcodstatofisico.NTSSetParamZoom("ZOOMTABHHSF") 'ZOOM HOTKEY
            edAr_hhcodebacchus.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454454018, "Codice E-Bacchus"), 30, True)
            edAr_hhcodebacchus.NTSSetParamZoom("ZOOMTABHHEB") 'ZOOM HOTKEY
            edAr_hhmetodoPE.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454454018, "Codice Metodo PE"), 30, True)
            edAr_hhmetodoPE.NTSSetParamZoom("ZOOMTABHHMP") 'ZOOM HOTKEY
            edAr_hhtrattamento.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454454018, "Codice Trattamento"), 30, True)
            edAr_hhtrattamento.NTSSetParamZoom("ZOOMTABHHTR") 'ZOOM HOTKEY
            ' The DOP certification date editor takes only a caption and True, with no format or
            ' numbers.
            edAr_hhdatacertDOP.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454428115, "Data Certificazione DOP"), True)
            edAr_hhnumcertDOP.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454474034, "Numero Certificazione DOP"), 250, True)
            edAr_hhaltrevarieta.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454484034, "Altre Varietà"), 250, True)
            edAr_hhorigineuve.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454494034, "Origine uve"), 3, True)
            ' Massa volumica uses the literal format "0.0000" with 11 and a top value of 999999.
            edAr_hhmassavolumica.NTSSetParam(oMenu, oApp.Tr(Me, 1290551754545074002, "Massa volumica"), "0.0000", 11, 0, 999999)
            edAr_hhgradalctot.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454514001, "Grado alcolico totale"), oApp.FormatImporti, 5, 0, 99)
            ' The percentage fields use 100 as their last value, where the alcohol grade fields
            ' use 99.
            edAr_hhpercIGP.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454524001, "Percentuale IGP"), oApp.FormatImporti, 5, 0, 100)
            edAr_hhpercannata.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454534001, "Percentuale annata"), oApp.FormatImporti, 5, 0, 100)
            edAr_hhgradacid.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454514001, "Grado acidità"), oApp.FormatImporti, 5, 0, 99)
            edAr_hhgginvecchiam.NTSSetParam(oMenu, oApp.Tr(Me, 129055175454174006, "Giorni invecchiamento"), "0", 6, 0, 999999)
            '------------------------------------------------------------------------------------------------------
            grvPraticheEnologiche.NTSSetParam(oMenu, oApp.Tr(Me, 128230023165476644, "Griglia pratiche enologiche"))
            ' Grid column captions are passed as literal text to NTSSetParamSTR rather than
            ' through oApp.Tr, unlike the form-level editors.
            pe_codart.NTSSetParamSTR(oMenu, "Codice articolo", 50, True)
            pe_codhhpe.NTSSetParamSTR(oMenu, "Codice pratica", 30, True)
            pe_codhhpe.NTSSetParamZoom("ZOOMTABHHPE") 'ZOOM HOTKEY
            xx_deshhpe.NTSSetParamSTR(oMenu, "Descrizione pratica", 250, True)
            ' Columns are looked up by the strings "pe_codart" and "xx_deshhpe". If a name does
            ' not resolve, setting a property throws, the outer Catch takes over, and the
            ' remaining grids, required flags and script are skipped.
            grvPraticheEnologiche.Columns("pe_codart").Visible = False
            grvPraticheEnologiche.Columns("pe_codart").OptionsColumn.ReadOnly = True
            grvPraticheEnologiche.Columns("xx_deshhpe").OptionsColumn.ReadOnly = True

            ' The traditional-mentions grid follows the same pattern as the enological-practices
            ' grid: a hidden read-only article column, a code column with a zoom key, and a
            ' read-only description column.
            grvMenzioniTradizionali.NTSSetParam(oMenu, oApp.Tr(Me, 128230023165576644, "Griglia menzioni tradizionali"))
            mt_codart.NTSSetParamSTR(oMenu, "Codice articolo", 50, True)
            mt_codhhmt.NTSSetParamSTR(oMenu, "Codice menzione", 30, True)
            mt_codhhmt.NTSSetParamZoom("ZOOMTABHHMT") 'ZOOM HOTKEY
            xx_deshhmt.NTSSetParamSTR(oMenu, "Descrizione menzione", 250, True)
            grvMenzioniTradizionali.Columns("mt_codart").Visible = False
            grvMenzioniTradizionali.Columns("mt_codart").OptionsColumn.ReadOnly = True
            grvMenzioniTradizionali.Columns("xx_deshhmt").OptionsColumn.ReadOnly = True

            ' The variety grid adds a numeric percentage column to the same code/description
            ' pattern.
            grvVarieta.NTSSetParam(oMenu, oApp.Tr(Me, 128230023165676644, "Griglia varietà"))
            vr_codart.NTSSetParamSTR(oMenu, "Codice articolo", 50, True)
            vr_codhhvr.NTSSetParamSTR(oMenu, "Codice varietà", 30, True)
            ' The percentage column uses oApp.FormatImporti, 5, 0 and 100, the same values as the
            ' form-level Percentuale IGP editor.
            vr_percentuale.NTSSetParamNUM(oMenu, "Percentuale", oApp.FormatImporti, 5, 0, 100)
            vr_codhhvr.NTSSetParamZoom("ZOOMTABHHVR") 'ZOOM HOTKEY
            xx_deshhvr.NTSSetParamSTR(oMenu, "Descrizione varietà", 250, True)
            grvVarieta.Columns("vr_codart").Visible = False
            grvVarieta.Columns("vr_codart").OptionsColumn.ReadOnly = True
            grvVarieta.Columns("xx_deshhvr").OptionsColumn.ReadOnly = True

            ' The countries grid has only the hidden article column and a three-character code
            ' column, with no zoom key and no description column.
            grvPaesiProvenienza.NTSSetParam(oMenu, oApp.Tr(Me, 128230023165776644, "Griglia paesi"))
            pp_codart.NTSSetParamSTR(oMenu, "Codice articolo", 50, True)
            pp_codhhpp.NTSSetParamSTR(oMenu, "Codice paese", 3, True)
            grvPaesiProvenienza.Columns("pp_codart").Visible = False
            grvPaesiProvenienza.Columns("pp_codart").OptionsColumn.ReadOnly = True
            'Settare qui i campi Richiesto
            edAr_hhidtelematico.NTSSetRichiesto()
            edAr_hhcodcategoria.NTSSetRichiesto()
            edAr_hhattocert.NTSSetRichiesto()
            edAr_hhcodclassificazione.NTSSetRichiesto()
            edAr_hhcodDOPIGP.NTSSetRichiesto()
            edAr_hhcodebacchus.NTSSetRichiesto()
            edAr_hhprovenienza.NTSSetRichiesto()
            edAr_hhorigineuve.NTSSetRichiesto()
            edAr_hhcodzonaviticola.NTSSetRichiesto()
            edAr_hhaltrevarieta.NTSSetRichiesto()
            edAr_hhcodsottozona.NTSSetRichiesto()
            edAr_hhcodvigna.NTSSetRichiesto()
            edAr_hhcodcolore.NTSSetRichiesto()
            edAr_hhcodbiologico.NTSSetRichiesto()
            ' The required set mixes editor kinds: numeric (Annata, Percentuale annata, Massa
            ' volumica), text and the date editor.
            edAr_hhannata.NTSSetRichiesto()
            edAr_hhpercannata.NTSSetRichiesto()
            edAr_hhmassavolumica.NTSSetRichiesto()
            edAr_hhcodstatofisico.NTSSetRichiesto()
            edAr_hhdatacertDOP.NTSSetRichiesto()
            edAr_hhnumcertDOP.NTSSetRichiesto()

            'AGGIUNGO ANCHE LO SCRIPT (END)
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            ' Reports the exception with the form as context, using oApp.InfoError and
            ' oApp.ErrorLogFile. Execution then falls through to the closing
            ' InitControlsBeginEndInit call.
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
        InitControlsBeginEndInit(Me, True)

    End Sub

    ''' <summary>
    ''' Must be called before Salva, which dereferences oCleArti. The parameter is ByRef but is only
    ''' read here.
    ''' </summary>
    Public Overridable Sub InitEntity(ByRef cleArti As CLEMGARTI)

        oCleArti = cleArti

        ' The entity is cast to CLE__BASN to reach RemoteEvent. Calling InitEntity twice with the
        ' same entity adds a second handler, so GestisciEventiEntity would then run twice per
        ' event.
        AddHandler CType(oCleArti, CLE__BASN).RemoteEvent, AddressOf GestisciEventiEntity

    End Sub

    ''' <summary>
    ''' Returns True when nothing changed or the save succeeded. Returns False when the check fails,
    ''' the user declines, the entity save fails, or an exception is thrown.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Dim bNew As Boolean = False
        Dim nRes As DialogResult
        Try
            ' Runs before RecordIsChanged is read, so its effect on the focused control is in
            ' place before the change test.
            ValidaLastControl()
            If oCleArti.RecordIsChanged Then
                ' A failed check stops the method before the user is asked anything.
                If Not GctlControllaOutNotEqual() Then
                    Return False
                End If
                ' The prompt defaults to Yes. Cancel and No both return False. Any other result
                ' skips all three branches and reaches Return True without saving.
                nRes = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128550728308290936, "Confermi il salvataggio?"))
                If nRes = DialogResult.Cancel Then
                    Return False
                ElseIf nRes = DialogResult.No Then
                    Return False
                ElseIf nRes = DialogResult.Yes Then
                    bNew = oCleArti.bNew
                    ' Calls the entity's own Salva with False. When that returns False, so does
                    ' this method, and the user's confirmation does not change the outcome.
                    If Not oCleArti.Salva(False) Then
                        Return False
                    End If
                End If
            End If
            ' Reached in two cases: the record had no changes, or the entity save succeeded.
            Return True

        Catch ex As Exception
            ' Any exception during validation, prompting or saving is logged the same way as in
            ' InitControls and reported to the caller as not saved.
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Return False
        End Try
    End Function

End Class

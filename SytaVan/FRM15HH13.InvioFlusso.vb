' Lets the user load an XML receipt report into the form's consignee, delivery-place and header
' fields, then builds and sends a change-of-destination message through AcciseAuto.cIE813 in test
' or real mode. Both send buttons route to InvioFlusso, which first runs VerificaDatiFlusso; that
' check returns the excise parameter row that InvioFlusso later reads for guarantee data.
' InvioFlusso copies the form's controls into the CambioDestinazione object, adds one transport
' detail, sends, and then passes the returned message to oCleHhlc for processing and logging. The
' remaining handlers refill the destination fields from head-office data and keep the guarantee
' amount field in step with its checkbox.
Imports System.Xml
Imports System.Xml.Linq
Imports System.IO

Partial Public Class FRM15HH13
  Inherits SytaVan.FRM__CHIL

  ''' <summary>
  ''' Asks for one XML file and walks every descendant element. Inside each AADContainer or
  ''' EADContainer, it walks that container's descendants and copies matching values into controls.
  ''' Names are compared on LocalName only, so namespaces are ignored, but the comparison is
  ''' case-sensitive. Because Descendants is used at every level, a field that appears more than
  ''' once ends up with the value found last in document order.
  ''' </summary>
  Private Sub LetturaFileRapporto()
    Dim FileName As String = ""

    Using Ofd As New OpenFileDialog
      With Ofd
        .CheckFileExists = True
        .CheckPathExists = True
        .AddExtension = True
        .DefaultExt = "xml"
        .Filter = "File XML (*.xml)|*.xml|File|*"
        .InitialDirectory = oApp.AscDir
        .Multiselect = False
        .ValidateNames = True
        .Title = "Selezionare il rapporto di ricezione"
        If .ShowDialog = DialogResult.OK Then FileName = .FileName
      End With
    End Using

    ' Covers both a cancelled dialog and a chosen path that no longer exists, so parsing only
    ' starts on an existing file.
    If Not File.Exists(FileName) Then
      Exit Sub
    End If

    Dim xmlRapp As XElement
    ' There is no handler in this method, so malformed XML makes Load throw and the exception
    ' leaves the method.
    xmlRapp = XElement.Load(FileName)
    For Each xmlRoot In xmlRapp.Descendants
      If xmlRoot.Name.LocalName = "AADContainer" Or xmlRoot.Name.LocalName = "EADContainer" Then
        For Each xmlChild1 In xmlRoot.Descendants
          If xmlChild1.Name.LocalName = "ConsigneeTrader" Then
            ' Only the first attribute is examined. If the language attribute is not first, the
            ' language combo is left unchanged.
            If xmlChild1.HasAttributes AndAlso xmlChild1.FirstAttribute.Name.LocalName = "language" Then
              cbDestinatarioLinguaDescrizioni.SelectedValue = xmlChild1.FirstAttribute.Value
            End If
            For Each xmlChild2 In xmlChild1.Descendants
              ' Descendants, not Elements, is used, so these fields are found at any depth under
              ' the consignee, including inside a nested address element.
              If xmlChild2.Name.LocalName = "Traderid" Then edDestinatarioCodiceIdentificativo.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "TraderName" Then edDestinatarioDenominazione.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "Postcode" Then edDestinatarioCap.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "City" Then edDestinatarioCitta.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "StreetName" Then edDestinatarioIndirizzo.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "StreetNumber" Then edDestinatarioNumeroCivico.Text = xmlChild2.Value
            Next
          End If
          ' The ARC can come from any of these three element names. If more than one is present,
          ' the one visited last overwrites edArcRiferimento.
          If xmlChild1.Name.LocalName = "ExciseMovementEaad" Or xmlChild1.Name.LocalName = "ExciseMovementEad" Or xmlChild1.Name.LocalName = "AdministrativeReferenceCode" Then
            edArcRiferimento.Text = xmlChild1.Value
          End If

          ' Uses the same mapping as the consignee block, but fills the delivery-place controls.
          If xmlChild1.Name.LocalName = "DeliveryPlaceTrader" Then
            If xmlChild1.HasAttributes AndAlso xmlChild1.FirstAttribute.Name.LocalName = "language" Then
              cbLuogoDestinazioneLinguaDescrizioni.SelectedValue = xmlChild1.FirstAttribute.Value
            End If
            For Each xmlChild2 In xmlChild1.Descendants
              If xmlChild2.Name.LocalName = "Traderid" Then edLuogoDestinazioneCodiceIdentificativo.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "TraderName" Then edLuogoDestinazioneDenominazione.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "Postcode" Then edLuogoDestinazioneCap.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "City" Then edLuogoDestinazioneCitta.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "StreetName" Then edLuogoDestinazioneIndirizzo.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "StreetNumber" Then edLuogoDestinazioneNumeroCivico.Text = xmlChild2.Value
            Next
          End If

          If xmlChild1.Name.LocalName = "CompetentAuthorityDispatchOffice" Then
            For Each xmlChild2 In xmlChild1.Descendants
              If xmlChild2.Name.LocalName = "ReferenceNumber" Then
                'questo andrebbe in qualche ComboBox le cui informazioni non sono tratte dal DB. Solo 3 possibilita e tutte gia selezionate di default
              End If
            Next
          End If
          If xmlChild1.Name.LocalName = "HeaderEaad" Or xmlChild1.Name.LocalName = "HeaderEad" Then
            For Each xmlChild2 In xmlChild1.Descendants
              ' SequenceNumber goes into the progressive text box as-is. DestinationTypeCode is
              ' assigned as a string to the combo's SelectedValue.
              If xmlChild2.Name.LocalName = "SequenceNumber" Then edProgressivoDaa.Text = xmlChild2.Value
              If xmlChild2.Name.LocalName = "DestinationTypeCode" Then cbTipoDestinazione.SelectedValue = xmlChild2.Value
            Next
          End If
          If xmlChild1.Name.LocalName = "BodyEaad" Or xmlChild1.Name.LocalName = "BodyEad" Then
            Dim nRiga As Integer = 0
            Dim oRiga As DataGridViewRow = Nothing
            For Each xmlChild2 In xmlChild1.Descendants
              If xmlChild2.Name.LocalName = "BodyRecordUniqueReference" Then
                ' Convert.ToInt32 throws a FormatException on a non-numeric reference, which
                ' aborts the whole load.
                nRiga = Convert.ToInt32(xmlChild2.Value)
              Else
              End If
            Next
          End If
        Next
      End If
    Next

  End Sub

  ''' <summary>
  ''' Sends in test mode: False makes InvioFlusso pass "PROVA" to cIE813.
  ''' </summary>
  Private Sub cmdInvioProva_Click(sender As Object, e As EventArgs) Handles cmdInvioProva.Click
    Try

      InvioFlusso(False)

    Catch ex As Exception
      GestErr(ex, Me, "")
    End Try
  End Sub

  ''' <summary>
  ''' Sends in real mode: True makes InvioFlusso pass "REALE" to cIE813.
  ''' </summary>
  Private Sub cmdInvioReale_Click(sender As Object, e As EventArgs) Handles cmdInvioReale.Click
    Try

      InvioFlusso(True)

    Catch ex As Exception
      GestErr(ex, Me, "")
    End Try
  End Sub

  ''' <summary>
  ''' Validates first, then fills the message object from the form, sends it, and hands the outcome
  ''' to oCleHhlc. If ElaboraEsito sets LogError, the log file is opened in Notepad so the user can
  ''' read the errors.
  ''' </summary>
  Overridable Sub InvioFlusso(InvioReale As Boolean)
    Try

      Dim rwDatiAzienda As DataRow = Nothing
      ' rwDatiAzienda is filled only when the parameter row was found. Exiting here on failure
      ' ensures the guarantee branch below never reads a null row.
      If Not VerificaDatiFlusso(rwDatiAzienda) Then Exit Sub

      ' IIf returns Object, so ToString turns the chosen "REALE" or "PROVA" into the string mode
      ' argument. The two connection strings come from the application's two databases.
      Dim oAcc As New AcciseAuto.cIE813(IIf(InvioReale, "REALE", "PROVA").ToString, oApp.DbAp.Connect, oApp.Db.Connect)

      oAcc.CodiceDitta = oCleHhlc.strDittaCorrente
      oAcc.CambioDestinazione.ARCRiferimento = NTSCStr(edArcRiferimento.Text)
      oAcc.CambioDestinazione.UmDurataTrasporto = NTSCStr(cbUMTrasporto.SelectedValue)
      oAcc.CambioDestinazione.DurataTrasporto = NTSCShort(edDurataTrasporto.Text)
      oAcc.CambioDestinazione.ResponsabileTrasporto = NTSCShort(cbResponsabileTrasporto.SelectedValue)
      oAcc.CambioDestinazione.DAANumeroFattura = NTSCStr(edNumeroFattura.Text)
      oAcc.CambioDestinazione.DAADataFattura = NTSCDate(edDataFattura.Text)
      oAcc.CambioDestinazione.TrasportoCodiceModalita = NTSCShort(cbModalitaTrasporto.SelectedValue)
      oAcc.CambioDestinazione.TrasportoInformazioniAggiuntive = NTSCStr(edTrasportoInformazioni.Text)
      oAcc.CambioDestinazione.LinguaTrasportoInformazioniAggiuntive = NTSCStr(cbLinguaInformazioniTrasporto.SelectedValue)
      oAcc.CambioDestinazione.TipoDestinazione = NTSCShort(cbTipoDestinazione.SelectedValue)
      oAcc.CambioDestinazione.DataTrasmissione = NTSCDate(edDataElaborazione.Text)
      oAcc.CambioDestinazione.DestinatarioCAP = NTSCStr(edDestinatarioCap.Text)
      oAcc.CambioDestinazione.DestinatarioCitta = NTSCStr(edDestinatarioCitta.Text)
      oAcc.CambioDestinazione.DestinatarioCodiceIdentificativo = NTSCStr(edDestinatarioCodiceIdentificativo.Text)
      oAcc.CambioDestinazione.DestinatarioDenominazione = NTSCStr(edDestinatarioDenominazione.Text)
      oAcc.CambioDestinazione.DestinatarioIndirizzo = NTSCStr(edDestinatarioIndirizzo.Text)
      oAcc.CambioDestinazione.DestinatarioLinguaDescrizioni = NTSCStr(cbDestinatarioLinguaDescrizioni.SelectedValue)
      oAcc.CambioDestinazione.DestinatarioNumeroCivico = NTSCStr(edDestinatarioNumeroCivico.Text)
      oAcc.CambioDestinazione.LuogoDestinazioneCAP = NTSCStr(edLuogoDestinazioneCap.Text)
      oAcc.CambioDestinazione.LuogoDestinazioneCitta = NTSCStr(edLuogoDestinazioneCitta.Text)
      oAcc.CambioDestinazione.LuogoDestinazioneCodiceIdentificativo = NTSCStr(edLuogoDestinazioneCodiceIdentificativo.Text)
      oAcc.CambioDestinazione.LuogoDestinazioneDenominazione = NTSCStr(edLuogoDestinazioneDenominazione.Text)
      oAcc.CambioDestinazione.LuogoDestinazioneIndirizzo = NTSCStr(edLuogoDestinazioneIndirizzo.Text)
      oAcc.CambioDestinazione.LuogoDestinazioneLinguaDescrizioni = NTSCStr(cbLuogoDestinazioneLinguaDescrizioni.SelectedValue)
      oAcc.CambioDestinazione.LuogoDestinazioneNumeroCivico = NTSCStr(edLuogoDestinazioneNumeroCivico.Text)
      oAcc.CambioDestinazione.DestinazioneCodiceUfficio = NTSCStr(edDestinazioneCodiceUfficio.Text)
      oAcc.CambioDestinazione.NumeroProgressivoDAA = NTSCShort(edProgressivoDaa.Text)

      'AZIENDA DI TRASPORTO
      oAcc.CambioDestinazione.AziendaTrasportoPartitaIVA = ""
      oAcc.CambioDestinazione.AziendaTrasportoDenominazione = ""
      oAcc.CambioDestinazione.AziendaTrasportoIndirizzo = ""
      oAcc.CambioDestinazione.AziendaTrasportoNumeroCivico = ""
      oAcc.CambioDestinazione.AziendaTrasportoCAP = ""
      oAcc.CambioDestinazione.AziendaTrasportoCitta = ""
      oAcc.CambioDestinazione.AziendaTrasportoLinguaDescrizioni = ""

      'TRASPORTATORE
      oAcc.CambioDestinazione.TrasportatorePartitaIVA = NTSCStr(edTrasportatorePIVA.Text)
      oAcc.CambioDestinazione.TrasportatoreDenominazione = NTSCStr(edTrasportatoreDenominazione.Text)
      oAcc.CambioDestinazione.TrasportatoreIndirizzo = NTSCStr(edTrasportatoreIndirizzo.Text)
      oAcc.CambioDestinazione.TrasportatoreNumeroCivico = NTSCStr(edTrasportatoreNumeroCivico.Text)
      oAcc.CambioDestinazione.TrasportatoreCAP = NTSCStr(edTrasportatoreCAP.Text)
      oAcc.CambioDestinazione.TrasportatoreCitta = NTSCStr(edTrasportatoreCitta.Text)
      oAcc.CambioDestinazione.TrasportatoreLinguaDescrizioni = NTSCStr(cbTrasportatoreLingua.SelectedValue)

      'CAUZIONE
      If ckCauzioneVariata.Checked Then
        ' When the guarantee has changed, the type, the shipper's type and the shipper's account
        ' come from the excise parameter row. Only the transporter's amount comes from the form,
        ' from the field that is enabled only while the checkbox is ticked. Every other role is
        ' blanked.
        oAcc.CambioDestinazione.GaranziaCodiceTipologia = NTSCStr(rwDatiAzienda("tb_tipologiagaranti"))
        oAcc.CambioDestinazione.GaranziaDestinatarioTipologia = ""
        oAcc.CambioDestinazione.GaranziaProprietarioTipologia = ""
        oAcc.CambioDestinazione.GaranziaSpeditoreTipologia = NTSCStr(rwDatiAzienda("tb_speditoretipologiagaranzia"))
        oAcc.CambioDestinazione.GaranziaTrasportatoreTipologia = ""
        oAcc.CambioDestinazione.GaranziaDestinatarioCodiceConto = ""
        oAcc.CambioDestinazione.GaranziaDestinatarioImportoCauzione = Nothing
        oAcc.CambioDestinazione.GaranziaProprietarioCodiceConto = ""
        oAcc.CambioDestinazione.GaranziaProprietarioImportoCauzione = Nothing
        oAcc.CambioDestinazione.GaranziaSpeditoreCodiceConto = NTSCStr(rwDatiAzienda("tb_speditorecontogaranzia"))
        oAcc.CambioDestinazione.GaranziaSpeditoreImportoCauzione = Nothing
        oAcc.CambioDestinazione.GaranziaTrasportatoreCodiceConto = ""
        oAcc.CambioDestinazione.GaranziaTrasportatoreImportoCauzione = edImportoCauzione.TextDec
      Else
        ' With the checkbox cleared, every guarantee field is emptied or set to Nothing, so no
        ' guarantee data goes into the message.
        oAcc.CambioDestinazione.GaranziaCodiceTipologia = ""
        oAcc.CambioDestinazione.GaranziaDestinatarioTipologia = ""
        oAcc.CambioDestinazione.GaranziaProprietarioTipologia = ""
        oAcc.CambioDestinazione.GaranziaSpeditoreTipologia = ""
        oAcc.CambioDestinazione.GaranziaTrasportatoreTipologia = ""
        oAcc.CambioDestinazione.GaranziaDestinatarioCodiceConto = ""
        oAcc.CambioDestinazione.GaranziaDestinatarioImportoCauzione = Nothing
        oAcc.CambioDestinazione.GaranziaProprietarioCodiceConto = ""
        oAcc.CambioDestinazione.GaranziaProprietarioImportoCauzione = Nothing
        oAcc.CambioDestinazione.GaranziaSpeditoreCodiceConto = ""
        oAcc.CambioDestinazione.GaranziaSpeditoreImportoCauzione = Nothing
        oAcc.CambioDestinazione.GaranziaTrasportatoreCodiceConto = ""
        oAcc.CambioDestinazione.GaranziaTrasportatoreImportoCauzione = Nothing
      End If

      ' Exactly one transport detail is added. Its additional information and language come from
      ' the same controls that fill the header's additional transport information, so both carry
      ' identical text.
      Dim oDetTrasp As New Global.cDettagliTrasporto

      oDetTrasp.UnitaTrasporto = NTSCShort(cbMezzoTrasporto.SelectedValue)
      oDetTrasp.IdentificativoUnitaTrasporto = NTSCStr(edTarga.Text)
      oDetTrasp.IdentificazioneCommercialeSigilli = ""
      oDetTrasp.LinguaInformazioniSigilli = ""
      oDetTrasp.InformazioniAggiuntive = NTSCStr(edTrasportoInformazioni.Text)
      oDetTrasp.LinguaInformazioniAggiuntive = NTSCStr(cbLinguaInformazioniTrasporto.SelectedValue)

      oAcc.CambioDestinazione.DettagliTrasporto.Add(oDetTrasp)

      ' After this call, MessaggioRitorno holds the reply that ElaboraEsito processes.
      oAcc.PreparaInviaFile()

      oCleHhlc.ElaboraEsito(oAcc.MessaggioRitorno)
      If oCleHhlc.LogError Then NTSProcessStart("notepad", oCleHhlc.LogFileName)

    Catch ex As Exception
      GestErr(ex, Me, "")
    Finally
      ' Finally also runs after the early Exit Sub when validation fails, so the cursor is reset
      ' on every path.
      Cursor = Cursors.Default
    End Try

  End Sub

  ''' <summary>
  ''' Starts from True. Each failed check sets False and shows its own message but does not stop the
  ''' later checks, so one call can show several messages. The result is True only if all checks
  ''' pass. The ByRef row is assigned only when exactly one parameter row exists.
  ''' </summary>
  Overridable Function VerificaDatiFlusso(ByRef rwDatiAzienda As DataRow) As Boolean
    VerificaDatiFlusso = True
    Dim dsParamAcc As New DataSet

    If VerificaDatiFlusso Then
      Try
        'Leggo i parametri accise dalla tabella
        If Not oCleHhlc.oCldHhlc.LeggiTabellaSemplice(oCleHhlc.strDittaCorrente, "TABHHDIBE", dsParamAcc, False, "tb_coddibe = 1", "tb_coddibe") _
        OrElse Not dsParamAcc.Tables("TABHHDIBE").Rows.Count = 1 Then
          ' Reached when the read fails or when the filter tb_coddibe = 1 gives zero or several
          ' rows. OrElse skips the row count when the read fails, so a table that was never filled
          ' is not indexed.
          oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475699,
                                                   "Parametri accise non presenti in tabella dati generali. Non è possibile generare il documento EAD."))
          VerificaDatiFlusso = False
        Else
          ' This single row is what InvioFlusso reads for the guarantee type and the shipper's
          ' account.
          rwDatiAzienda = dsParamAcc.Tables("TABHHDIBE").Rows(0)
        End If

        ' A selected value of "0", even with surrounding spaces thanks to Trim, counts as no
        ' transport mode chosen.
        If NTSCStr(cbModalitaTrasporto.SelectedValue).Trim = "0" Then
          VerificaDatiFlusso = False
          oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475706,
                                                       "Non è stata indicata la modalità del trasporto. Non è possibile generare il file."))
        End If

        ' CmbDir must be an existing folder, and AcciseAuto.DLL must exist inside it. Only the
        ' file's presence is checked here.
        Dim CartellaComponenti As String = oApp.CmbDir
        If Not Directory.Exists(CartellaComponenti) Then
          VerificaDatiFlusso = False
          oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475724,
                                                       "Non è stata specificata la posizione del programma AcciseAuto.DLL. Non è possibile generare il file."))
        Else
          Dim AcciseDll As String = Path.Combine(CartellaComponenti, "AcciseAuto.DLL")
          If Not File.Exists(AcciseDll) Then
            VerificaDatiFlusso = False
            oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475725,
                                                         "Programma AcciseAuto.DLL non trovato. Non è possibile generare il file."))
          End If
        End If

      Catch ex As Exception
        ' An exception here is reported, and the function returns False.
        VerificaDatiFlusso = False
        GestErr(ex, Me, "")
      End Try
    End If
  End Function

  ''' <summary>
  ''' When LeggiDatiSede succeeds, the first row of dtDatiSede fills the consignee from tb_codacc
  ''' and the tb_speditore columns, and the delivery place from the tb_luogosped columns. Both
  ''' language combos are set to "it". On failure the form is left untouched.
  ''' </summary>
  Overridable Sub cmdRientroSede_Click(sender As Object, e As EventArgs) Handles cmdRientroSede.Click

    Dim dtDatiSede As New DataTable

    If Not oCleHhlc.LeggiDatiSede(dtDatiSede) Then
      Exit Sub
    End If

    edDestinatarioCodiceIdentificativo.Text = NTSCStr(dtDatiSede.Rows(0)("tb_codacc"))
    edDestinatarioDenominazione.Text = NTSCStr(dtDatiSede.Rows(0)("tb_speditoredenominazione"))
    edDestinatarioIndirizzo.Text = NTSCStr(dtDatiSede.Rows(0)("tb_speditoreindirizzo"))
    edDestinatarioNumeroCivico.Text = NTSCStr(dtDatiSede.Rows(0)("tb_speditorenumerocivico"))
    edDestinatarioCap.Text = NTSCStr(dtDatiSede.Rows(0)("tb_speditorecap"))
    edDestinatarioCitta.Text = NTSCStr(dtDatiSede.Rows(0)("tb_speditorelocalita"))
    cbDestinatarioLinguaDescrizioni.SelectedValue = "it"

    edLuogoDestinazioneCodiceIdentificativo.Text = NTSCStr(dtDatiSede.Rows(0)("tb_luogospedaccisa"))
    edLuogoDestinazioneDenominazione.Text = NTSCStr(dtDatiSede.Rows(0)("tb_luogospeddenominazione"))
    edLuogoDestinazioneIndirizzo.Text = NTSCStr(dtDatiSede.Rows(0)("tb_luogospedindirizzo"))
    edLuogoDestinazioneNumeroCivico.Text = NTSCStr(dtDatiSede.Rows(0)("tb_luogospednumerocivico"))
    edLuogoDestinazioneCap.Text = NTSCStr(dtDatiSede.Rows(0)("tb_luogospedcap"))
    edLuogoDestinazioneCitta.Text = NTSCStr(dtDatiSede.Rows(0)("tb_luogospedlocalita"))
    cbLuogoDestinazioneLinguaDescrizioni.SelectedValue = "it"

  End Sub

  Overridable Sub ckCauzioneVariata_CheckedChanged(sender As Object, e As EventArgs) Handles ckCauzioneVariata.CheckedChanged

    ' Keeps the amount field editable only while the guarantee is marked as changed, which is also
    ' the only case in which InvioFlusso reads it.
    edImportoCauzione.Enabled = ckCauzioneVariata.Checked

  End Sub
End Class

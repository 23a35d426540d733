' Holds application-wide state: the optional link to an external management installation through
' cBusiness, the cDB objects for its Arcproc database and for the selected company, the current
' company record and the printer settings. The constructor decides on integration from a flag.
' Only when integrated does it build cBusiness and the Arcproc cDB, which ImpostaAzienda then
' needs to look up the company through cAzienda.Leggi and open the company cDB. ImpostaAzienda and
' ImpostaAziendaParallela close and dispose any previous company connection before replacing it,
' then raise DBCambiato. The ImpostaStampante overloads update mStampante and raise
' StampanteCambiata so listeners can refresh.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Reflection

Public Class cApplicazione

    Private mBus As cBusiness
    Private mDBArcproc As cDB
    Private mDBAzienda As cDB
    Private mDBAziendaParallela As cDB
    Private mStampante As Printing.PrinterSettings
    Private mAzienda As cAzienda
    Private mTitolo As String
    Private mEsisteDbParallelo As Boolean
    Private mAttivata As Boolean
    Private mTracciato2012 As Boolean
    Private _CartellaXML As String

Public Sub New()
    ' The parameterless form is not integrated ("N"), so no cBusiness or Arcproc cDB is created
    ' and Bus and DBArcproc stay Nothing.
    Me.New("", "N", "")
End Sub

Public Sub New(vTitolo As String, vIntegratoConBusiness As String, vCartellaBusCFG As String)
    Me.New(vTitolo, vIntegratoConBusiness, vCartellaBusCFG, "")
End Sub

Public Sub New(vTitolo As String, vIntegratoConBusiness As String, vCartellaBusCFG As String, vConnessioneARCPROC As String)
    mTitolo = vTitolo
    ' The result of the protection check is stored once here and exposed unchanged by Attivata.
    mAttivata = cProtezione.AttivaProcedura()
    ' Only the exact upper-case "S" enables integration; "s", "Y" or an empty string all give
    ' False.
    If vIntegratoConBusiness = "S" Then
        _IntegratoConBusiness = True
    Else
        _IntegratoConBusiness = False
    End If
    If _IntegratoConBusiness Then
        ' cBusiness resolves the Arcproc connection string from .cfg files, the registry or
        ' vConnessioneARCPROC, and the Arcproc cDB is built from whatever string it resolved.
        mBus = New cBusiness(vCartellaBusCFG, vConnessioneARCPROC)
        mDBArcproc = New cDB(mBus.ConnessioneArcproc, True)
    End If

End Sub

Private _TipoGestione As Short

Public Property TipoGestione As Short
    Get
        Return _TipoGestione
    End Get
    Set(value As Short)
        _TipoGestione = value
    End Set
End Property

Private _IntegratoConBusiness As Boolean

Public ReadOnly Property IntegratoConBusiness As Boolean
    Get
        Return _IntegratoConBusiness
    End Get
End Property

Public ReadOnly Property Attivata As Boolean
    Get
        Return mAttivata
    End Get
End Property

Public ReadOnly Property Bus As cBusiness
    Get
        Return mBus
    End Get
End Property

Public ReadOnly Property DBArcproc As cDB
    Get
        Return mDBArcproc
    End Get
End Property

Public ReadOnly Property DBAzienda As cDB
    Get
        Return mDBAzienda
    End Get
End Property

Public ReadOnly Property NomeServerSQL As String
    Get
        ' When not integrated, mDBArcproc is Nothing, so the fixed "LOCALE" is returned instead of
        ' reading it.
        If _IntegratoConBusiness Then
            Return mDBArcproc.Connessione.DataSource
        Else
            Return "LOCALE"
        End If
    End Get
End Property

Public ReadOnly Property Stampante As Printing.PrinterSettings
    Get
        Return mStampante
    End Get
End Property

Public ReadOnly Property Azienda As cAzienda
    Get
        Return mAzienda
    End Get
End Property

Public Property Titolo As String
    Get
        Return mTitolo
    End Get
    Set(value As String)
        mTitolo = value
    End Set
End Property

Public Property Tracciato2012 As Boolean
    Get
        Return mTracciato2012
    End Get
    Set(value As Boolean)
        mTracciato2012 = value
    End Set
End Property

Public Property EsisteDBParallelo As Boolean
    Get
        Return mEsisteDbParallelo
    End Get
    Set(value As Boolean)
        mEsisteDbParallelo = value
    End Set
End Property

Public ReadOnly Property CartellaReport As String
    Get
        ' Both folder properties read through mBus, so they throw when the instance was created
        ' without integration.
        Return mBus.CartellaReport
    End Get
End Property
Public ReadOnly Property CartellaDocumenti As String
    Get
        Return mBus.CartellaOffice
    End Get
End Property
Public ReadOnly Property CartellaXML As String
    Get
        ' Recomputed on every read as the "XML" folder beside the executing assembly and created
        ' on demand, so callers can write there without checking first.
        _CartellaXML = IO.Path.Combine(IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "XML")
        If IO.Directory.Exists(_CartellaXML) = False Then
            IO.Directory.CreateDirectory(_CartellaXML)
        End If
        Return _CartellaXML
    End Get
End Property

Public ReadOnly Property DescrizioneStampante As String
    Get
        Dim desc As New Text.StringBuilder(200)
        ' Without printer settings the text is the single line "Stampante non impostata";
        ' otherwise it is five lines, each ending in a newline.
        If mStampante Is Nothing = False Then
            desc.Append("Formato: " & mStampante.DefaultPageSettings.PaperSize.PaperName)
            desc.Append(vbNewLine)
            desc.Append("Copie: " & mStampante.Copies.ToString())
            desc.Append(vbNewLine)

            desc.Append("Alimentazione: " & mStampante.DefaultPageSettings.PaperSource.SourceName)
            desc.Append(vbNewLine)

            If mStampante.DefaultPageSettings.Landscape Then
                desc.Append("Orientamento: Orizzontale")
            Else
                desc.Append("Orientamento: Verticale")
            End If
            desc.Append(vbNewLine)

            ' CanDuplex reports whether the printer supports duplex, not whether duplex printing
            ' is switched on.
            If mStampante.CanDuplex Then
                desc.Append("Stampa fronte/retro: Sì")
            Else
                desc.Append("Stampa fronte/retro: No")
            End If
            desc.Append(vbNewLine)

        Else
            desc.Append("Stampante non impostata")
        End If

        Return desc.ToString()
    End Get
End Property

Public Event DBCambiato As System.EventHandler
Public Event StampanteCambiata As System.EventHandler

Public Sub ImpostaAzienda(vServer As String, vAzienda As String, vAzzeraDB As Boolean, vConnessioneAZIENDA As String)
    ' vServer is not read; the company row is looked up through the Arcproc database, and a
    ' non-empty vConnessioneAZIENDA replaces its ADO connection string.
    If _IntegratoConBusiness Then
        ' The previous company connection is closed if open and disposed before being replaced, so
        ' repeated company switches do not leave connections open.
        If mDBAzienda Is Nothing = False Then
            If mDBAzienda.Connessione Is Nothing = False Then
                If mDBAzienda.Connessione.State = ConnectionState.Open Then
                    mDBAzienda.Connessione.Close()
                End If
                mDBAzienda.Connessione.Dispose()
            End If
        End If
        mAzienda = cAzienda.Leggi(vAzienda, mDBArcproc, vConnessioneAZIENDA)
        mDBAzienda = New cDB(mAzienda.StringaConnessioneADO, False, vAzzeraDB)
    Else
    End If

    ' Raised even when not integrated, where nothing above has changed.
    RaiseEvent DBCambiato(Me, New EventArgs)
End Sub

Public Sub ImpostaAzienda(vAzienda As String, vConnessioneAZIENDA As String)
    ' Never clears the company database (vAzzeraDB is False) and reads mDBArcproc, so it requires
    ' an integrated instance.
    ImpostaAzienda(mDBArcproc.NomeServerSQL, vAzienda, False, vConnessioneAZIENDA)
End Sub

''' <summary>
''' The connection is built from the current company's ADO string, so ImpostaAzienda must have run
''' first; vServer and vAzienda are not read.
''' </summary>
Public Sub ImpostaAziendaParallela(vServer As String, vAzienda As String, vAzzeraDB As Boolean)
    If mDBAziendaParallela Is Nothing = False Then
        If mDBAziendaParallela.Connessione Is Nothing = False Then
            If mDBAziendaParallela.Connessione.State = ConnectionState.Open Then
                mDBAziendaParallela.Connessione.Close()
            End If
            mDBAziendaParallela.Connessione.Dispose()
        End If
    End If
    mDBAziendaParallela = New cDB(mAzienda.StringaConnessioneADO, False, vAzzeraDB)

    RaiseEvent DBCambiato(Me, New EventArgs)
End Sub

Public Sub ImpostaStampante(vNomeStampante As String, vCollate As Boolean, vCopies As Short, vPrintToFile As Boolean, _
                            vLandscape As Boolean, vPaperName As String, vPaperHeight As Integer, vPaperWidth As Integer, _
                            vSourceName As String, vPaperRawKind As Integer, vSourceRawKind As Integer)
    Dim dlg As PrintDialog
    ' On first use a PrintDialog supplies a fresh PrinterSettings to start from; later calls
    ' modify that same object in place.
    If mStampante Is Nothing Then
        dlg = New PrintDialog
        mStampante = dlg.PrinterSettings
    End If

    ' An empty printer name leaves the settings untouched, but StampanteCambiata is still raised
    ' below.
    If vNomeStampante <> "" Then
        With mStampante
            Dim paper As Printing.PaperSize
            Dim source As Printing.PaperSource

            .PrinterName = vNomeStampante
            .Collate = vCollate
            .PrintToFile = vPrintToFile
            .DefaultPageSettings.Landscape = vLandscape
            ' A copy count of zero or less keeps the current Copies value.
            If vCopies > 0 Then
                .Copies = vCopies
            End If
            If vPaperName <> "" Then
                ' PaperSize takes width before height, in hundredths of an inch, so for a portrait
                ' A4 the caller passes vPaperWidth 827 and vPaperHeight 1169.
                paper = New Printing.PaperSize(vPaperName, vPaperWidth, vPaperHeight)
                paper.RawKind = vPaperRawKind
                .DefaultPageSettings.PaperSize = paper
            End If
            If vSourceName <> "" Then
                source = New Printing.PaperSource
                source.SourceName = vSourceName
                source.RawKind = vSourceRawKind
                .DefaultPageSettings.PaperSource = source
            End If
        End With
    End If
    RaiseEvent StampanteCambiata(Me, New EventArgs)
End Sub

Public Sub ImpostaStampante()
    Dim dlg As New PrintDialog

    dlg.PrinterSettings = mStampante
    dlg.AllowPrintToFile = False
    dlg.AllowCurrentPage = False
    dlg.AllowSelection = False
    dlg.AllowSomePages = False
    dlg.ShowHelp = False
    dlg.UseEXDialog = True
    ' Only OK adopts the chosen settings and notifies listeners; Cancel leaves mStampante and
    ' subscribers untouched.
    If dlg.ShowDialog() = DialogResult.OK Then
        mStampante = dlg.PrinterSettings
        RaiseEvent StampanteCambiata(Me, New EventArgs)
    End If

End Sub

End Class

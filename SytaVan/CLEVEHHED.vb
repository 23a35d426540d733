' Turns a fixed-width EDI order file into customer orders. LetturaFileEDI reads the file into one
' list per record type and tags each record with the current order number (from the last BGM) and
' line counter (from the last LIN). GeneraOrdine then walks the BGM list. For each order it sets
' mOrdineEDI and takes a number through oCleGsor; SettaTestata fills the header from the BGM, NAI,
' NAD and DTM records and the customer master data; ScriviRigaDocDaEDI adds one body row per LIN
' with its ALD discounts and FTL notes. The lists and mOrdineEDI are instance state, so reading
' must finish before generation starts.
Imports SytaVan.CLN__STD
Partial Public Class CLEVEHHED
    Inherits CLE__BASE
    ''' <summary>
    ''' Data-access object set by Init from the base's ocldBase; the table lookups and setting reads
    ''' of these files go through it.
    ''' </summary>
    Public oCldHhed As CLDVEHHED

    '---------------------------------------------------------------------------------------
    Private mTipoRKImpegno As String = "R"
    ' Order number (BGM) whose document GeneraOrdine is building; SettaTestata reads its records.
    Private mOrdineEDI As String = ""

#Region "Definizione strutture tracciato ORDINI HHED"
    Private Structure mRecBGM
        ''' <summary>
        ''' In every record structure, A01_NUMDOC and A02_NUMRIGA are not read from the line:
        ''' LetturaFileEDI fills them with the current order number and line counter, and the C
        ''' fields take the split fields in order.
        ''' </summary>
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_ID_EDIMITT_1 As String
        Public C03_ID_EDIMITT_2 As String
        Public C04_ID_EDIMITT_3 As String
        Public C05_ID_EDIDEST_1 As String
        Public C06_ID_EDIDEST_2 As String
        Public C07_ID_EDIDEST_3 As String
        Public C08_TIPODOC As String
        Public C09_NUMDOC As String
        Public C10_DATADOC As String
        Public C11_ORADOC As String
        Public C12_CODAZION As String
        Public C13_FLAGIMPE As String
        Public C14_TIPORD As String
    End Structure
    ''' <summary>
    ''' Filled by LetturaFileEDI; GeneraOrdine creates one document per entry, in file order.
    ''' </summary>
    Private mBGM As List(Of mRecBGM)
    ''' <summary>
    ''' Widths of the 14 BGM fields in order. The order number is field index 8: it starts after
    ''' 3+35+4+14+35+4+14+6 = 115 characters and spans positions 116 to 150.
    ''' </summary>
    Private mBGMFormat As Integer() = {3, 35, 4, 14, 35, 4, 14, 6, 35, 8, 4, 3, 3, 3}
    ' *** Dati generali ***

    Private Structure mRecNAS
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_CODFORN As String
        Public C03_QCODFORN As String
        Public C04_RAGSOCF As String
        Public C05_INDIRF As String
        Public C06_CITTAF As String
        Public C07_PROVF As String
        Public C08_CAPF As String
        Public C09_NAZIOF As String
        Public C10_FILLER As String
    End Structure
    Private mNAS As List(Of mRecNAS)
    ''' <summary>
    ''' A final width of -1 makes TextFieldParser take the rest of the line as the last field, so a
    ''' filler of any length is accepted.
    ''' </summary>
    Private mNASFormat As Integer() = {3, 17, 3, 70, 70, 35, 9, 9, 3, -1}

    Private Structure mRecNAI
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_CODFATT As String
        Public C03_QCODFATT As String
        Public C04_RAGSOCI As String
        Public C05_INDIRI As String
        Public C06_CITTAI As String
        Public C07_PROVI As String
        Public C08_CAPI As String
        Public C09_NAZIOI As String
        Public C10_FILLER As String
    End Structure
    Private mNAI As List(Of mRecNAI)
    ''' <summary>
    ''' SettaTestata reads the first NAI of an order: its C03 qualifier must be VA, and C02 is
    ''' matched against an_pariva to find the customer.
    ''' </summary>
    Private mNAIFormat As Integer() = {3, 17, 3, 70, 70, 35, 9, 9, 3, -1}

    Private Structure mRecNAD
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_CODCONS As String
        Public C03_QCODCONS As String
        Public C04_RAGSOCD As String
        Public C05_INDIRD As String
        Public C06_CITTAD As String
        Public C07_PROVD As String
        Public C08_CAPD As String
        Public C09_NAZIOD As String
        Public C10_FILLER As String
    End Structure
    Private mNAD As List(Of mRecNAD)
    ''' <summary>
    ''' SettaTestata reads the first NAD of an order: its qualifier must be 92, and C02 is matched
    ''' against dd_turno among that customer's destinations.
    ''' </summary>
    Private mNADFormat As Integer() = {3, 17, 3, 70, 70, 35, 9, 9, 3, -1}

    Private Structure mRecNAB
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_CODBUYER As String
        Public C03_QCODBUY As String
        Public C04_RAGSOCB As String
        Public C05_INDIRB As String
        Public C06_CITTAB As String
        Public C07_PROVB As String
        Public C08_CAPB As String
        Public C09_NAZIOB As String
        Public C10_FILLER As String
    End Structure
    Private mNAB As List(Of mRecNAB)
    Private mNABFormat As Integer() = {3, 17, 3, 70, 70, 35, 9, 9, 3, -1}

    Private Structure mRecDTM
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_DATACONS As String
        Public C03_ORACONS As String
        Public C04_TIPODATAC As String
        Public C05_DATACON2 As String
        Public C06_ORACON2 As String
        Public C07_TIPODATA2 As String
    End Structure
    Private mDTM As List(Of mRecDTM)
    ''' <summary>
    ''' Seven widths; SettaTestata reads the first 8-character date, C02, as year, month and day.
    ''' </summary>
    Private mDTMFormat As Integer() = {3, 8, 4, 3, 8, 4, 3}

    ''' <summary>
    ''' Must be Public because the public ScriviRigaDocDaEDI takes it as a parameter, and a public
    ''' member can't expose a private type.
    ''' </summary>
    Public Structure mRecLIN
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_NUMRIGA As String
        Public C03_CODEANCU As String
        Public C04_TIPOCODCU As String
        Public C05_CODEANTU As String
        Public C06_CODFORTU As String
        Public C07_CODDISTU As String
        Public C08_DESART As String
        Public C09_FLINPROM As String
        Public C10_QTAORD As String
        Public C11_UMDQORD As String
        Public C12_PRZUNI As String
        Public C13_TIPOPRZ As String
        Public C14_UMDPRZUN As String
        Public C15_NRCUINTU As String
        Public C16_CODAZIOL As String
        Public C17_QTACONF As String
        Public C18_UMDQCONF As String
        Public C19_PRZUN2 As String
        Public C20_TIPOPRZ2 As String
        Public C21_UMDPRZUN2 As String
    End Structure
    ''' <summary>
    ''' GeneraOrdine picks each order's lines from this list; ALD and FTL records are matched to a
    ''' line by order number and line counter.
    ''' </summary>
    Private mLIN As List(Of mRecLIN)
    ''' <summary>
    ''' 21 widths for C01 to C21. ScriviRigaDocDaEDI uses C05 as the barcode, C08 as the
    ''' description, and C10 and C15 as thousandths.
    ''' </summary>
    Private mLINFormat As Integer() = {3, 6, 35, 3, 35, 35, 35, 35, 3, 15, 3, 15, 3, 3, 15, 3, 15, 3, 15, 3, 3}

    Private Structure mRecMEA
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_QUALMISURA As String
        Public C03_INDDIMENCOD As String
        Public C04_SIGNIMISCOD As String
        Public C05_QUALUNIMIS As String
        Public C06_VALOMISURA As String
        Public C07_RANGEMIN As String
        Public C08_RANGEMAS As String
    End Structure
    Private mMEA As List(Of mRecMEA)
    Private mMEAFormat As Integer() = {3, 3, 3, 3, 3, 15}

    Private Structure mRecPAC
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_QTAIMB As String
        Public C03_INFIMBACOD As String
        Public C04_CONIMBCOD As String
        Public C05_IDETIPIMB As String
        Public C06_RESPAGIMBREST As String
    End Structure
    Private mPAC As List(Of mRecPAC)
    Private mPACFormat As Integer() = {3, 15, 3, 3, 3, -1}

    Private Structure mRecALD
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_INDSCADD As String
        Public C03_DESCR As String
        Public C04_INDSEQ As String
        Public C05_TIPOSCADD As String
        Public C06_IMPORTO As String
        Public C07_PERC As String
        Public C08_FLGPRZUN As String
    End Structure
    Private mALD As List(Of mRecALD)
    ''' <summary>
    ''' C07_PERC is the seventh field, 7 characters wide, and is divided by 10000 when applied as a
    ''' row discount.
    ''' </summary>
    Private mALDFormat As Integer() = {3, 3, 35, 3, 6, 16, 7, -1}

    Private Structure mRecFTL
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_NOTE As String
    End Structure
    Private mFTL As List(Of mRecFTL)
    ''' <summary>
    ''' A note line: 3 characters of record type and 140 of text, attached to the LIN read before
    ''' it.
    ''' </summary>
    Private mFTLFormat As Integer() = {3, 140}

    Private Structure mRecCNT
        Public A01_NUMDOC As String
        Public A02_NUMRIGA As Integer
        Public C01_TIPOREC As String
        Public C02_QTAORDT As String
        Public C03_UDMQORDT As String
        Public C04_NUMLINT As String
    End Structure
    Private mCNT As List(Of mRecCNT)
    Private mCNTFormat As Integer() = {3, 15, 3, 15}

#End Region

    ''' <summary>
    ''' Parses the whole file into the per-type lists. Each record is tied to the last BGM (order
    ''' number) and the last LIN (line counter) read before it, so the order of records in the file
    ''' defines the grouping. The result is False when reading fails; errors are also
    ''' reported through GestErr.
    ''' </summary>
    Public Overridable Function LetturaFileEDI(NomeFile As String) As Boolean

        Dim strOrdineCliente As String
        Dim NumRiga As Integer
        Dim mySplitted() As String

        ' Set to True first, so only the Catch turns it False; the lists keep whatever was read
        ' before a failure.
        LetturaFileEDI = True
        Try


            ' New lists on every call, so records from an earlier file are dropped.
            mBGM = New List(Of mRecBGM)
            mNAS = New List(Of mRecNAS)
            mNAI = New List(Of mRecNAI)
            mNAB = New List(Of mRecNAB)
            mNAD = New List(Of mRecNAD)
            mDTM = New List(Of mRecDTM)
            mLIN = New List(Of mRecLIN)
            mMEA = New List(Of mRecMEA)
            mPAC = New List(Of mRecPAC)
            mALD = New List(Of mRecALD)
            mFTL = New List(Of mRecFTL)
            mCNT = New List(Of mRecCNT)

            strOrdineCliente = "" : NumRiga = 0


            ' The parser is closed when the block ends, including when an exception leaves it.
            Using parser As New FileIO.TextFieldParser(NomeFile)
                'tipologia file
                parser.TextFieldType = FileIO.FieldType.FixedWidth
                ' Starting widths only; each recognised record sets its own widths with
                ' SetFieldWidths before ReadFields.
                parser.FieldWidths = mBGMFormat
                ' PeekChars(3) reads the record type without consuming the line, so the matching
                ' widths can be set before the line is split.
                While Not parser.EndOfData

                    ' *** Dati generali ***
                    Select Case (parser.PeekChars(3))
                        Case "BGM"
                            parser.SetFieldWidths(mBGMFormat)
                            ' ReadFields splits the line by the widths just set and consumes it.
                            mySplitted = parser.ReadFields
                            ' This order number becomes the key for the BGM and every record after
                            ' it until the next BGM; the line counter restarts at 0.
                            strOrdineCliente = mySplitted(8)
                            NumRiga = 0
                            Dim newRec As mRecBGM
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_ID_EDIMITT_1 = mySplitted(1)
                            newRec.C03_ID_EDIMITT_2 = mySplitted(2)
                            newRec.C04_ID_EDIMITT_3 = mySplitted(3)
                            newRec.C05_ID_EDIDEST_1 = mySplitted(4)
                            newRec.C06_ID_EDIDEST_2 = mySplitted(5)
                            newRec.C07_ID_EDIDEST_3 = mySplitted(6)
                            newRec.C08_TIPODOC = mySplitted(7)
                            newRec.C09_NUMDOC = mySplitted(8)
                            newRec.C10_DATADOC = mySplitted(9)
                            newRec.C11_ORADOC = mySplitted(10)
                            newRec.C12_CODAZION = mySplitted(11)
                            newRec.C13_FLAGIMPE = mySplitted(12)
                            newRec.C14_TIPORD = mySplitted(13)
                            mBGM.Add(newRec)
                        Case "NAS"
                            parser.SetFieldWidths(mNASFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecNAS
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_CODFORN = mySplitted(1)
                            newRec.C03_QCODFORN = mySplitted(2)
                            newRec.C04_RAGSOCF = mySplitted(3)
                            newRec.C05_INDIRF = mySplitted(4)
                            newRec.C06_CITTAF = mySplitted(5)
                            newRec.C07_PROVF = mySplitted(6)
                            newRec.C08_CAPF = mySplitted(7)
                            newRec.C09_NAZIOF = mySplitted(8)
                            newRec.C10_FILLER = mySplitted(9)
                            mNAS.Add(newRec)
                        Case "NAI"
                            parser.SetFieldWidths(mNAIFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecNAI
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_CODFATT = mySplitted(1)
                            newRec.C03_QCODFATT = mySplitted(2)
                            newRec.C04_RAGSOCI = mySplitted(3)
                            newRec.C05_INDIRI = mySplitted(4)
                            newRec.C06_CITTAI = mySplitted(5)
                            newRec.C07_PROVI = mySplitted(6)
                            newRec.C08_CAPI = mySplitted(7)
                            newRec.C09_NAZIOI = mySplitted(8)
                            newRec.C10_FILLER = mySplitted(9)
                            mNAI.Add(newRec)
                        Case "NAD"
                            parser.SetFieldWidths(mNADFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecNAD
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_CODCONS = mySplitted(1)
                            newRec.C03_QCODCONS = mySplitted(2)
                            newRec.C04_RAGSOCD = mySplitted(3)
                            newRec.C05_INDIRD = mySplitted(4)
                            newRec.C06_CITTAD = mySplitted(5)
                            newRec.C07_PROVD = mySplitted(6)
                            newRec.C08_CAPD = mySplitted(7)
                            newRec.C09_NAZIOD = mySplitted(8)
                            newRec.C10_FILLER = mySplitted(9)
                            mNAD.Add(newRec)
                        Case "NAB"
                            parser.SetFieldWidths(mNABFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecNAB
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_CODBUYER = mySplitted(1)
                            newRec.C03_QCODBUY = mySplitted(2)
                            newRec.C04_RAGSOCB = mySplitted(3)
                            newRec.C05_INDIRB = mySplitted(4)
                            newRec.C06_CITTAB = mySplitted(5)
                            newRec.C07_PROVB = mySplitted(6)
                            newRec.C08_CAPB = mySplitted(7)
                            newRec.C09_NAZIOB = mySplitted(8)
                            newRec.C10_FILLER = mySplitted(9)
                            mNAB.Add(newRec)
                        Case "DTM"
                            parser.SetFieldWidths(mDTMFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecDTM
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_DATACONS = mySplitted(1)
                            newRec.C03_ORACONS = mySplitted(2)
                            newRec.C04_TIPODATAC = mySplitted(3)
                            newRec.C05_DATACON2 = mySplitted(4)
                            newRec.C06_ORACON2 = mySplitted(5)
                            newRec.C07_TIPODATA2 = mySplitted(6)
                            mDTM.Add(newRec)

                        Case "LIN"
                            NumRiga += 1
                            parser.SetFieldWidths(mLINFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecLIN
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_NUMRIGA = mySplitted(1)
                            newRec.C03_CODEANCU = mySplitted(2)
                            newRec.C04_TIPOCODCU = mySplitted(3)
                            newRec.C05_CODEANTU = mySplitted(4)
                            newRec.C06_CODFORTU = mySplitted(5)
                            newRec.C07_CODDISTU = mySplitted(6)
                            newRec.C08_DESART = mySplitted(7)
                            newRec.C09_FLINPROM = mySplitted(8)
                            newRec.C10_QTAORD = mySplitted(9)
                            newRec.C11_UMDQORD = mySplitted(10)
                            newRec.C12_PRZUNI = mySplitted(11)
                            newRec.C13_TIPOPRZ = mySplitted(12)
                            newRec.C14_UMDPRZUN = mySplitted(13)
                            newRec.C15_NRCUINTU = mySplitted(14)
                            newRec.C16_CODAZIOL = mySplitted(15)
                            newRec.C17_QTACONF = mySplitted(16)
                            newRec.C18_UMDQCONF = mySplitted(17)
                            newRec.C19_PRZUN2 = mySplitted(18)
                            newRec.C20_TIPOPRZ2 = mySplitted(19)
                            newRec.C21_UMDPRZUN2 = mySplitted(20)
                            mLIN.Add(newRec)
                        Case "MEA"
                            parser.SetFieldWidths(mMEAFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecMEA
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_QUALMISURA = mySplitted(1)
                            newRec.C03_INDDIMENCOD = mySplitted(2)
                            newRec.C04_SIGNIMISCOD = mySplitted(3)
                            newRec.C05_QUALUNIMIS = mySplitted(4)
                            newRec.C06_VALOMISURA = mySplitted(5)
                            ' MEA lines carry only six fields, so both range fields are set to
                            ' empty strings.
                            newRec.C07_RANGEMIN = ""
                            newRec.C08_RANGEMAS = ""
                            mMEA.Add(newRec)

                        Case "PAC"
                            parser.SetFieldWidths(mPACFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecPAC
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_QTAIMB = mySplitted(1)
                            newRec.C03_INFIMBACOD = mySplitted(2)
                            newRec.C04_CONIMBCOD = mySplitted(3)
                            newRec.C05_IDETIPIMB = mySplitted(4)
                            newRec.C06_RESPAGIMBREST = mySplitted(5)
                            mPAC.Add(newRec)

                        Case "ALD"
                            parser.SetFieldWidths(mALDFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecALD
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_INDSCADD = mySplitted(1)
                            newRec.C03_DESCR = mySplitted(2)
                            newRec.C04_INDSEQ = mySplitted(3)
                            newRec.C05_TIPOSCADD = mySplitted(4)
                            newRec.C06_IMPORTO = mySplitted(5)
                            newRec.C07_PERC = mySplitted(6)
                            newRec.C08_FLGPRZUN = mySplitted(7)
                            mALD.Add(newRec)

                        Case "FTL"
                            parser.SetFieldWidths(mFTLFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecFTL
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = NumRiga
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_NOTE = mySplitted(1)
                            mFTL.Add(newRec)

                        Case "CNT"
                            parser.SetFieldWidths(mCNTFormat)
                            mySplitted = parser.ReadFields
                            Dim newRec As mRecCNT
                            newRec.A01_NUMDOC = strOrdineCliente : newRec.A02_NUMRIGA = 0
                            newRec.C01_TIPOREC = mySplitted(0)
                            newRec.C02_QTAORDT = mySplitted(1)
                            newRec.C03_UDMQORDT = mySplitted(2)
                            newRec.C04_NUMLINT = mySplitted(3)
                            mCNT.Add(newRec)

                        Case Else
                            ' A record of any other type is consumed whole and ignored.
                            parser.ReadLine()
                    End Select
                End While
            End Using
        Catch ex As Exception
            LetturaFileEDI = False
            Call GestErr(ex, Me)
        End Try

    End Function

    ''' <summary>
    ''' Creates one customer order for each BGM in the lists filled by LetturaFileEDI, and must run
    ''' after it on the same instance. For each order it takes the next number, opens a new
    ''' document, fills the header, adds the order's LIN records as body rows and saves.
    ''' </summary>
    Public Overridable Function GeneraOrdine(dataord As Date, Serie As String, anno As Integer, ByRef OrdineInserito As String) As Boolean
        Dim lNumDoc As Integer

        ' With no BGM records the function returns True and OrdineInserito keeps its value. The
        ' loop has no Try, so an exception, for example from mBGM still being Nothing because
        ' LetturaFileEDI never ran, reaches the caller.
        For Each bgm In mBGM
            mOrdineEDI = bgm.A01_NUMDOC
            lNumDoc = 0
            ' LegNuma's result is taken as the last number used: 41 gives order 42. A result of 0
            ' stops generation for this and every later BGM, while orders saved in earlier passes
            ' stay saved.
            lNumDoc = oCleGsor.LegNuma(mTipoRKImpegno, Serie, anno) 'LA NUMERAZIONE RIMANE LA STESSA PER FATTURE E BOLLE 
            If lNumDoc = 0 Then
                MyBase.ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128699231787692325, "Prima di creare un nuovo documento è necessario attivare la numerazione del documento")))
                Return False
            End If
            lNumDoc += 1
            ' The order set is opened on dsShared before NuovoDocumento creates the document with
            ' the new number; SettaTestata and ScriviRigaDocDaEDI then write into oCleGsor's
            ' header and body tables.
            oCleGsor.ApriOrdine(strDittaCorrente, True, mTipoRKImpegno, anno, Serie, 0, dsShared)
            Call oCleGsor.NuovoDocumento(strDittaCorrente, mTipoRKImpegno, anno, Serie, lNumDoc, "")
            oCleGsor.bInNuovoDocSilent = True
            ' If it fails, no rows are added and no save is attempted.
            If Not SettaTestata(lNumDoc, dataord, Serie, anno) Then Return False


            ' Only the LIN records of this order (same A01_NUMDOC) go into this document. The
            ' stored line number is passed as the row number. A row rejected on save is removed
            ' inside ScriviRigaDocDaEDI and the loop goes on.
            For Each rcd In mLIN.FindAll(Function(f) f.A01_NUMDOC = bgm.A01_NUMDOC)
                ScriviRigaDocDaEDI(rcd.A02_NUMRIGA, rcd, lNumDoc)
            Next

            ' If saving fails, OrdineInserito is left as it was (the order saved before, if any).
            If Not oCleGsor.SalvaOrdine("N") Then
                LogWrite(oApp.Tr(Me, 128843594045134000, "Ordine non salvato"), True)
                Return False
            End If
            ' Overwritten for each saved order, so after several orders it names only the last
            ' one.
            OrdineInserito = "INSERITO IMPEGNO CLIENTE N. " & lNumDoc.ToString
        Next
        Return True

    End Function
    ''' <summary>
    ''' Fills row 0 of oCleGsor.dttET from the customer master data and the BGM, NAI, NAD and DTM
    ''' records of order mOrdineEDI. Each of those lists needs a record of that order. A missing one
    ''' throws here; the error ends in GestErr and the function returns False.
    ''' </summary>
    Public Overridable Function SettaTestata(numDoc As Integer, dataord As Date, Serie As String, anno As Integer) As Boolean

        Dim nCaumag As Integer, nNtraGsor As Integer
        Dim nMagazz As Integer, nConto As Integer, nCaumagord As Integer, sTestci As String
        Dim nProgDest As Integer = 0
        Dim oTrovato As Boolean
        Dim otb As New DataTable, oTbAna As New DataTable
        Dim nVal As Integer = 0 'v. funzione valuta 
        Dim sKeyRKOrdine As String
        Dim nCenCost As Integer
        Try
            ' FindIndex gives the position of this order's first record in each list, or -1; the
            ' same index serves every field read below. If two BGMs share a number, the first
            ' one's records fill both headers.
            Dim iBGM As Integer = mBGM.FindIndex(Function(f) f.A01_NUMDOC = mOrdineEDI)
            Dim iNAI As Integer = mNAI.FindIndex(Function(f) f.A01_NUMDOC = mOrdineEDI)
            Dim iNAD As Integer = mNAD.FindIndex(Function(f) f.A01_NUMDOC = mOrdineEDI)
            Dim iDTM As Integer = mDTM.FindIndex(Function(f) f.A01_NUMDOC = mOrdineEDI)
            ' nCaumag starts from the entity's default. A TABTPBF row for the default bill type
            ' with tb_new506 = S replaces it and also supplies warehouse and cost centre, which
            ' otherwise stay 0.
            nCaumag = oCleGsor.nPeveCaumag
            nCaumagord = 0
            oTrovato = oCldHhed.ValCodiceDb(NTSCStr(oCleGsor.nPeveTipobf), strDittaCorrente, "TABTPBF", "N", "", otb)

            If oTrovato = True Then
                If NTSCStr(otb.Rows(0)("tb_new506")) = "S" Then
                    nCaumag = NTSCInt(otb.Rows(0)("tb_tcaumag"))
                    nMagazz = NTSCInt(otb.Rows(0)("tb_tmagazz"))
                    nCenCost = NTSCInt(otb.Rows(0)("tb_vcodcen"))
                Else
                    'tipo bolla da non gestire
                End If
            End If
            ' The TABCAUM row of the chosen causal gives tb_causec and tb_testci. A testci of A or
            ' B maps to A, D or E maps to D, and blank stays blank.
            oTrovato = oCldHhed.ValCodiceDb(NTSCStr(nCaumag), strDittaCorrente, "TABCAUM", "N", "", otb)
            If oTrovato = True Then
                nCaumagord = NTSCInt(otb.Rows(0)("tb_causec"))
                sTestci = NTSCStr(otb.Rows(0)("tb_testci"))
                Select Case sTestci
                    Case " "
                        sKeyRKOrdine = " "
                    Case "A", "B"
                        sKeyRKOrdine = "A"
                    Case "D", "E"
                        sKeyRKOrdine = "D"
                End Select

            Else
                'errore
                sKeyRKOrdine = " "
            End If


            ' The customer must be found first, because nConto, taken from the row whose an_pariva
            ' equals the NAI code, also filters the destination lookup below. Any qualifier other
            ' than VA throws.
            If mNAI(iNAI).C03_QCODFATT.Trim = "VA" Then
                nConto = NTSCInt(oCldHhed.GetCampoTabella("ANAGRA", "an_conto", "an_pariva=" & CStrSQL(mNAI(iNAI).C02_CODFATT.Trim)))
                oTrovato = oCldHhed.ValCodiceDb(NTSCStr(nConto), strDittaCorrente, "ANAGRA", "N", "", oTbAna)
            Else
                Throw New NTSException(GestError(New Exception("Tipo cliente non gestito:" & mNAI(iNAI).C03_QCODFATT), Me, "", oApp.InfoError, "", False))
            End If
            ' The dd_coddest found here, for the NAD code within this customer, becomes
            ' et_coddest.
            If mNAD(iNAD).C03_QCODCONS.Trim = "92" Then
                nProgDest = NTSCInt(oCldHhed.GetCampoTabella("DESTDIV", "dd_coddest", "dd_turno=" & CStrSQL(mNAD(iNAD).C02_CODCONS.Trim) & " and dd_conto=" & nConto))
            Else
                Throw New NTSException(GestError(New Exception("Tipo destinazione non gestito:" & mNAD(iNAD).C03_QCODCONS), Me, "", oApp.InfoError, "", False))
            End If

            nNtraGsor = 0
            oTrovato = oCldHhed.ValCodiceDb(NTSCStr(nConto), strDittaCorrente, "ANAGRA", "N", "", otb)
            If oTrovato = True Then
                If otb.Rows.Count > 0 Then
                    nNtraGsor = NTSCInt(otb.Rows(0)("an_codntra"))
                End If
            End If

            'carica testata documento 
            oCleGsor.dttET.Rows(0)("et_conto") = nConto
            ' Header values go into row 0 of dttET, the document NuovoDocumento created. Customer
            ' fields come from oTbAna, so an empty oTbAna makes Rows(0) throw and the function
            ' returns False via GestErr.
            oCleGsor.dttET.Rows(0)("et_tipobf") = oCleGsor.nPeveTipobf
            oCleGsor.dttET.Rows(0)("et_magaz") = nMagazz
            oCleGsor.dttET.Rows(0)("et_magaz2") = 0
            oCleGsor.dttET.Rows(0)("et_codese") = oTbAna.Rows(0)("an_codese")
            oCleGsor.dttET.Rows(0)("et_flspinc") = oTbAna.Rows(0)("an_spinc")
            oCleGsor.dttET.Rows(0)("et_codpaga") = oTbAna.Rows(0)("an_codpag")
            ' Payment date and document date both use dataord, which Elabora passes as today.
            oCleGsor.dttET.Rows(0)("et_datapag") = NTSCStr(dataord)
            oCleGsor.dttET.Rows(0)("et_codagen") = oTbAna.Rows(0)("an_agente")
            oCleGsor.dttET.Rows(0)("et_listino") = oTbAna.Rows(0)("an_listino")
            oCleGsor.dttET.Rows(0)("et_scont1") = 0
            oCleGsor.dttET.Rows(0)("et_scont2") = 0
            oCleGsor.dttET.Rows(0)("et_scopag") = 0
            ' The customer's port is copied only when it is not blank; otherwise the value already
            ' in the new header stays.
            If Trim(NTSCStr(oTbAna.Rows(0)("an_Porto"))) <> "" Then
                oCleGsor.dttET.Rows(0)("et_porto") = oTbAna.Rows(0)("an_Porto")
            End If
            oCleGsor.dttET.Rows(0)("et_coddest") = nProgDest
            oCleGsor.dttET.Rows(0)("et_coddest2") = 0
            oCleGsor.dttET.Rows(0)("et_codagen2") = 0
            oCleGsor.dttET.Rows(0)("et_abi") = oTbAna.Rows(0)("an_Abi")
            oCleGsor.dttET.Rows(0)("et_cab") = oTbAna.Rows(0)("an_Cab")
            oCleGsor.dttET.Rows(0)("et_banc1") = oTbAna.Rows(0)("an_banc1")
            oCleGsor.dttET.Rows(0)("et_banc2") = oTbAna.Rows(0)("an_banc2")
            oCleGsor.dttET.Rows(0)("et_datdoc") = dataord
            oCleGsor.dttET.Rows(0)("et_riferim") = ""
            oCleGsor.dttET.Rows(0)("et_valuta") = oTbAna.Rows(0)("an_valuta")
            oCleGsor.dttET.Rows(0)("et_scorpo") = "N"
            oCleGsor.dttET.Rows(0)("et_acuradi") = "M"
            oCleGsor.dttET.Rows(0)("et_vettor") = 0
            ' Delivery date from the order's first DTM. The 8-character value is read as yyyymmdd
            ' and rebuilt as dd/mm/yyyy (last two characters, two from position 5, first four)
            ' before NTSCDate converts it.
            oCleGsor.dttET.Rows(0)("et_datcons") = NTSCDate(Right(mDTM(iDTM).C02_DATACONS, 2) & "/" & Mid(mDTM(iDTM).C02_DATACONS, 5, 2) & "/" & Left(mDTM(iDTM).C02_DATACONS, 4))

            oCleGsor.dttET.Rows(0)("et_aspetto") = " "
            oCleGsor.dttET.Rows(0)("et_caustra") = nCaumag
            oCleGsor.dttET.Rows(0)("et_flboll") = oTbAna.Rows(0)("an_bolli")
            otb = Nothing
            ' A null customer note becomes a single space.
            oCleGsor.dttET.Rows(0)("et_note") = IIf(IsDBNull(oTbAna.Rows(0)("an_note")), " ", oTbAna.Rows(0)("an_note"))
            oCleGsor.dttET.Rows(0)("et_codcena") = nCenCost
            oCleGsor.dttET.Rows(0)("et_codaspe") = 0
            oCleGsor.dttET.Rows(0)("et_commeca") = 0
            oCleGsor.dttET.Rows(0)("et_subcommeca") = " "
            oCleGsor.dttET.Rows(0)("et_coddivi") = 0
            oCleGsor.dttET.Rows(0)("et_codcli") = nConto
            ' The last-update stamp is the moment the order is generated, not the date in the
            ' file.
            oCleGsor.dttET.Rows(0)("et_ultagg") = Now
            oCleGsor.dttET.Rows(0)("et_vettor2") = 0
            oCleGsor.dttET.Rows(0)("et_codbanc") = 0
            oCleGsor.dttET.Rows(0)("et_opnome") = oApp.User.Nome
            oCleGsor.dttET.Rows(0)("et_annotco") = 0
            oCleGsor.dttET.Rows(0)("et_codstag") = 0
            oCleGsor.dttET.Rows(0)("et_codcfam") = " "
            oCleGsor.dttET.Rows(0)("et_contfatt") = 0
            oCleGsor.dttET.Rows(0)("et_cambio") = 0
            ' The same yyyymmdd to dd/mm/yyyy rebuild, applied to the BGM document date.
            oCleGsor.dttET.Rows(0)("et_datpar") = NTSCDate(Right(mBGM(iBGM).C10_DATADOC, 2) & "/" & Mid(mBGM(iBGM).C10_DATADOC, 5, 2) & "/" & Left(mBGM(iBGM).C10_DATADOC, 4))
            ' et_riferim, cleared earlier in the header, ends as the customer's own order number.
            oCleGsor.dttET.Rows(0)("et_riferim") = mBGM(iBGM).C09_NUMDOC

            Return True

        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try

    End Function

    ''' <summary>
    ''' Adds one body row to the open document for LIN record t, using i as the row number, and
    ''' saves it. Returns True only when RecordSalva accepts the row.
    ''' </summary>
    Public Overridable Function ScriviRigaDocDaEDI(i As Integer, t As mRecLIN, lNumDoc As Integer) As Boolean

        Dim nNum As Integer
        Dim sPagespe As String = ""
        Dim sStringa As String = "", Sql As String
        Dim codart As String
        Dim nCaumag As Integer
        Dim nValuta As Integer = 0 'v. funzione valuta 
        Dim nMagazzord As Integer
        Dim otb As New DataTable
        Dim sTipoIvaOrd As String = ""
        Dim tb As New DataTable

        Try
            nNum = i
            ' The article code comes from BARCODE by the LIN's C05 code. Its ARTICO row supplies
            ' counterpart, unit and VAT code; with no matching article, Rows(0) throws and the
            ' function returns False via GestErr.
            codart = NTSCStr(oCldHhed.GetCampoTabella("BARCODE", "bc_codart", "bc_code=" & CStrSQL(t.C05_CODEANTU)))
            Sql = "Select * from artico where ar_codart=" & CStrSQL(codart)
            tb = oCldHhed.OpenRecordset(Sql)
            If tb.Rows.Count > 0 Then
            End If

            nCaumag = oCleGsor.nPeveCaumag
            nMagazzord = 0
            'esegue le chiamate di ogni documento
            If oCleGsor.AggiungiRigaCorpo(False, codart, 0, nNum, nCaumag, nMagazzord) = False Then Return False
            With oCleGsor.dttEC.Rows(oCleGsor.dttEC.Rows.Count - 1)

                .Item("ec_magaz2") = 0
                .Item("ec_descr") = t.C08_DESART
                .Item("ec_desint") = ""
                .Item("ec_controp") = tb.Rows(0)("ar_controp")
                .Item("ec_unmis") = tb.Rows(0)("ar_unmis")
                ' Ordered quantity and units per package are both thousandths. C10 000000000012000
                ' gives 12 packages, and with C15 000000000006000 the quantity is 12 × 6 = 72.
                .Item("ec_colli") = NTSCDec(t.C10_QTAORD) / 1000
                .Item("ec_quant") = (NTSCDec(t.C10_QTAORD) / 1000) * (NTSCDec(t.C15_NRCUINTU) / 1000)
                Dim nCountAld As Integer = 0
                ' Discounts start at 0. The first three ALD records of this order and line fill
                ' them in file order, each C07 divided by 10000, so 0150000 gives 15; further ALD
                ' records are ignored.
                .Item("ec_scont1") = 0
                .Item("ec_scont2") = 0
                .Item("ec_scont3") = 0
                For Each occ In mALD.FindAll(Function(f) f.A01_NUMDOC = t.A01_NUMDOC And f.A02_NUMRIGA = t.A02_NUMRIGA)
                    nCountAld += 1
                    If nCountAld = 1 Then .Item("ec_scont1") = NTSCDec(occ.C07_PERC) / 10000
                    If nCountAld = 2 Then .Item("ec_scont2") = NTSCDec(occ.C07_PERC) / 10000
                    If nCountAld = 3 Then .Item("ec_scont3") = NTSCDec(occ.C07_PERC) / 10000
                Next

                .Item("ec_codiva") = tb.Rows(0)("ar_codiva")
                ' Every FTL of the same order and line is appended to the row note, each followed
                ' by a space.
                For Each occ In mFTL.FindAll(Function(f) f.A01_NUMDOC = t.A01_NUMDOC And f.A02_NUMRIGA = t.A02_NUMRIGA)

                    .Item("ec_note") = NTSCStr(.Item("ec_note")) & occ.C02_NOTE & " "
                Next
                .Item("ec_ultagg") = Now
            End With


            If oCleGsor.RecordSalva(oCleGsor.dttEC.Rows.Count - 1) = False Then
                oCleGsor.dttEC.Rows(oCleGsor.dttEC.Rows.Count - 1).Delete()
                Return False
            End If

            Return True
        Catch ex As Exception
            Call GestErr(ex, Me)
        End Try

    End Function

End Class

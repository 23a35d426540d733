Imports System.Management
Imports System.Text

Public Class cProtezione
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns True when the saved activation code decodes to this machine's id. Otherwise it shows
    ''' fAttivazione with the id and returns whether the entered code decodes to that id.
    ''' </summary>
    Public Shared Function AttivaProcedura() As Boolean
        AttivaProcedura = False

        ' VAR x memorizzazione id attivazione da config
        Dim wIdAttivazione As String = My.Settings.Attivazione
        Dim wIdAttivazioneDecodificato As String = ""
        Dim wIdApplicazione As String = ""
        Dim wFormAttivazione As String = ""
        Dim wNewStr1 As String = ""
        'Costruzione della chiave univoca PC
        wIdApplicazione = IdUnivocoComputer()

        ' > "" holds for any non-empty setting, so decoding is skipped when nothing has been
        ' saved.
        If wIdAttivazione > "" Then
            ' Estrae stringa dall'id attivazione salvato
            wIdAttivazioneDecodificato = DecifraStringa(wIdAttivazione)
        End If

        If wIdAttivazioneDecodificato = wIdApplicazione Then
            AttivaProcedura = True
        Else
            Using Attivazione As New fAttivazione
                With Attivazione
                    .Titolo = "Attivazione procedura"
                    .IdApplicazione = wIdApplicazione
                    .ShowDialog()
                    wFormAttivazione = .Attivazione
                End With
            End Using

            ' Modificare nuova chiave Id univoco PC
            If wFormAttivazione > "" Then
                wNewStr1 = DecifraStringa(wFormAttivazione)
                If wNewStr1 = wIdApplicazione Then
                    ' La nuova chiave è uguale a quella PC-Microsft
                    AttivaProcedura = True
                    My.Settings.Attivazione = wFormAttivazione
                    My.Settings.Save()
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' Builds the machine id from WMI: all processor ids, the MAC addresses of physical adapters
    ''' and the first disk serial, each followed by "|". Each query has its own Try, so a failing
    ''' class only contributes nothing.
    ''' </summary>
    Private Shared Function IdUnivocoComputer() As String
        Dim strOutput As String = ""

        Dim collection As ManagementObjectCollection
        Dim completeProcessorID As String = ""
        Dim instance As ManagementObject
        Try
            Using searcher As New Management.ManagementObjectSearcher("Select * From Win32_Processor")
                collection = searcher.Get()
                For Each instance In collection
                    completeProcessorID += instance("ProcessorID").ToString() & "|"
                Next
                collection.Dispose()
                collection = Nothing
                instance = Nothing
            End Using
        Catch ex As Exception
        End Try
        strOutput += completeProcessorID

        Dim CompleteNETWORK As String = ""
        Try
            Using searcher As New Management.ManagementObjectSearcher("Select * From Win32_NetworkAdapter")
                collection = searcher.Get()
                For Each instance In collection
                    ' Only adapters reporting PhysicalAdapter as true count, and colons are
                    ' stripped from their MAC.
                    If Convert.ToBoolean(instance("PhysicalAdapter")) Then

                        CompleteNETWORK += instance("MACAddress").ToString().Replace(":", "") & "|"
                    End If
                Next
                collection.Dispose()
                collection = Nothing
                instance = Nothing
            End Using
        Catch ex As Exception
        End Try
        strOutput += CompleteNETWORK

        ' ricerca serialNumber hard DISK
        Dim CompleteSNDisk As String = ""
        Try
            Using searcher As New Management.ManagementObjectSearcher("Select * From Win32_DiskDrive")
                collection = searcher.Get()
                For Each instance In collection
                    ' Exit For limits this to the first disk. Every "20" substring is removed from
                    ' its serial.
                    CompleteSNDisk += instance("SerialNumber").ToString().Replace("20", "") & "|"
                    Exit For
                Next
                collection.Dispose()
                collection = Nothing
                instance = Nothing
            End Using
        Catch ex As Exception
        End Try
        strOutput += CompleteSNDisk
        Dim CompleteID As String = ""
        ' Ricerca SerialNumber Windows
        If strOutput.Length < 20 Then
            Try
                Using searcher As New Management.ManagementObjectSearcher("Select * From Win32_OperatingSystem")
                    collection = searcher.Get()
                    For Each instance In collection
                        CompleteID += instance("SerialNumber").ToString().Replace("-", "") & "|"
                        Exit For
                    Next
                    collection.Dispose()
                    collection = Nothing
                    instance = Nothing
                End Using
            Catch ex As Exception
            End Try
            strOutput += CompleteID
        End If

        ' The trailing separator is replaced by braces around the id: "A|B|" becomes "{A|B}". An
        ' empty id is returned unchanged.
        If strOutput.EndsWith("|") Then
            strOutput = "{" & strOutput.Substring(0, strOutput.Length - 1) + "}"
        End If

        Return strOutput

    End Function
    ''' <summary>
    ''' Places each input character, stored as 255 minus its code, into a buffer of random bytes.
    ''' The input length is stored the same way at index ix. The result is the buffer as
    ''' hyphen-separated hex.
    ''' </summary>
    Private Shared Function CifraStringa(ByVal StringaDaCifrare As String) As String

        Dim j As Integer, Lenstr As Integer
        Dim ix As Integer, K As Integer

        Lenstr = StringaDaCifrare.Length
        If Lenstr < 200 Then
            ' Worked size for 10 characters: 10*2+1 = 21, plus 12 from the branch below, gives 33
            ' bytes.
            Dim lunVet As Integer = Lenstr * 2 + 1

            If Lenstr < 6 Then
                lunVet += 14
            ElseIf Lenstr = 6 Then
                lunVet += 8
            ElseIf Lenstr = 7 Then
                lunVet += 12
            ElseIf Lenstr = 8 Then
                lunVet += 10
            ElseIf Lenstr = 9 Then
                lunVet += 14
            ElseIf Lenstr < 14 Then
                lunVet += 12
            Else
                lunVet += 8
            End If


            Dim myByteVetRandom(lunVet - 1) As Byte
            Dim mGen As New System.Security.Cryptography.RNGCryptoServiceProvider
            mGen.GetBytes(myByteVetRandom)
            Dim myByteVetStr(Lenstr - 1) As Byte
            Dim myChar As Char
            Dim myByte As Byte
            For j = 0 To Lenstr - 1
                myChar = Convert.ToChar(StringaDaCifrare.Substring(j, 1).ToString)
                ' Convert.ToByte throws for characters above code 255.
                myByteVetStr(j) = Convert.ToByte(myChar)
            Next j

            ' 33/2 is the Double 16.5, and Convert.ToInt32 rounds half to even, giving 16, so ix
            ' is 17. DecifraStringa repeats the same expression on the byte count, so both sides
            ' agree.
            ix = Convert.ToInt32(lunVet / 2) + 1
            myByte = Convert.ToByte(Lenstr)
            myByteVetRandom(ix) = Convert.ToByte(255 - myByte)
            For j = 0 To Lenstr - 1
                ' For 10 characters, even K values 2, 4 … 10 stay as they are, and odd K values 3,
                ' 5 … 11 move to 20, 22 … 28. All of these stay clear of the length byte at 17 and
                ' inside the 33 bytes.
                K = j + 2 ' il numero di carattere iniziale è 2
                If K Mod 2 = 1 Then ' se dispari sommo ix per renderlo pari
                    K = K + ix
                End If
                myByteVetRandom(K) = Convert.ToByte(255 - myByteVetStr(j))
            Next

            ' BitConverter writes two hex digits per byte joined by hyphens, which is the form
            ' DecifraStringa splits.
            Return BitConverter.ToString(myByteVetRandom)

        Else
            Throw New Exception("Non è possibile cifrare stringhe più lunghe di 200 caratteri.")

        End If
    End Function
    ''' <summary>
    ''' Reverses CifraStringa. It parses the hex bytes, recomputes ix from the byte count, reads the
    ''' length from that index and rebuilds each character from the same positions.
    ''' </summary>
    Private Shared Function DecifraStringa(ByVal StringaDaDecifrare As String) As String
        Dim Stringavet As String()

        Stringavet = StringaDaDecifrare.Split(Convert.ToChar("-"))
        Dim myByteVetRandom(Stringavet.Length - 1) As Byte
        Dim j As Integer, Lenstr As Integer
        Dim ix As Integer, K As Integer

        For j = 0 To Stringavet.Length - 1
            ' Each part must be valid hex within a byte, or Parse throws.
            myByteVetRandom(j) = Byte.Parse(Stringavet(j), System.Globalization.NumberStyles.HexNumber)
        Next j

        ix = Convert.ToInt32(Stringavet.Length / 2) + 1
        ' A byte from 0 to 255 yields a length from 255 down to 0, so it is never negative.
        Lenstr = 255 - myByteVetRandom(ix)

        If Lenstr > 0 Then
            Dim myNewStr As New System.Text.StringBuilder(Lenstr)
            For j = 0 To Lenstr - 1
                K = j + 2 'il numero di carattere iniziale è 2
                If K Mod 2 = 1 Then 'se dispari sommo ix per renderlo pari
                    K = K + ix
                End If
                ' Each character code is 255 minus the byte at its position, mirroring the
                ' encoding step.
                myNewStr.Append(Chr(255 - myByteVetRandom(K)))
            Next
            Return myNewStr.ToString
        Else
            ' A length byte of 255 means an empty string was encoded.
            Return ""
        End If
    End Function

End Class

' Stand-in for System.Management.ManagementObjectSearcher (Mono does not implement WMI): answers
' the "Select * From <class>" queries of cProtezione from this Linux machine's own files.
Imports System.IO

Namespace System.Management

    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private ReadOnly mClasse As String

        Public Sub New(ByVal query As String)
            ' Only the query's last word is kept, so a Where clause is ignored, unlike the real
            ' searcher.
            mClasse = query.Substring(query.LastIndexOf(" "c) + 1)
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim oggetti As New List(Of ManagementObject)
            ' An unknown class gives an empty collection here; WMI rejects it with
            ' ManagementException.
            Select Case mClasse
                Case "Win32_Processor"
                    Dim cpu As New Dictionary(Of String, String)
                    For Each riga In File.ReadLines("/proc/cpuinfo")
                        Dim p = riga.IndexOf(":"c)
                        If riga.Trim() = "" Then Exit For
                        If p > 0 Then cpu(riga.Substring(0, p).Trim()) = riga.Substring(p + 1).Trim()
                    Next
                    oggetti.Add(New ManagementObject("ProcessorID", String.Join("-", cpu("vendor_id"), cpu("cpu family"), cpu("model"), cpu("stepping"))))
                Case "Win32_NetworkAdapter"
                    For Each scheda In Directory.GetDirectories("/sys/class/net")
                        Dim o As New ManagementObject("MACAddress", File.ReadAllText(Path.Combine(scheda, "address")).Trim().ToUpper())
                        o.Imposta("PhysicalAdapter", Directory.Exists(Path.Combine(scheda, "device")))
                        oggetti.Add(o)
                    Next
                Case "Win32_DiskDrive"
                    For Each disco In Directory.GetDirectories("/sys/block")
                        Dim seriale = Path.Combine(disco, "device", "serial")
                        If File.Exists(seriale) Then oggetti.Add(New ManagementObject("SerialNumber", File.ReadAllText(seriale).Trim()))
                    Next
                Case "Win32_OperatingSystem"
                    oggetti.Add(New ManagementObject("SerialNumber", File.ReadAllText("/etc/machine-id").Trim()))
            End Select
            Return New ManagementObjectCollection(oggetti)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace

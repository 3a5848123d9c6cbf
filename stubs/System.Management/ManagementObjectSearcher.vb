''' <summary>
''' STAND-IN for WMI's ManagementObjectSearcher (WMI is a Windows service). It answers two classes
''' from this machine: Win32_DiskDrive, a row for each disk under /sys/block (not loop or ram
''' devices), and Win32_NetworkAdapter, a row for each interface under /sys/class/net.
''' </summary>
Public Class ManagementObjectSearcher
    Implements IDisposable

    Private ReadOnly sClassName As String

    Public Sub New(ByVal query As SelectQuery)
        sClassName = query.sClassName
    End Sub

    ''' <summary>Takes "select * from ClassName".</summary>
    Public Sub New(ByVal queryString As String)
        Dim aWords() As String = queryString.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        sClassName = aWords(Array.FindIndex(aWords, Function(w) w.ToLower = "from") + 1)
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Dim cRows As New List(Of ManagementObject)
        Select Case sClassName.ToLower
            Case "win32_diskdrive"
                ' Path \\.\PHYSICALDRIVEn in name order; SerialNumber where the kernel shows one.
                Dim cDisks As List(Of String) = Directory.GetDirectories("/sys/block").Select(Function(d) Path.GetFileName(d)) _
                    .Where(Function(n) Not (n.StartsWith("loop") OrElse n.StartsWith("ram") OrElse n.StartsWith("zram"))).OrderBy(Function(n) n, StringComparer.Ordinal).ToList
                For idx As Integer = 0 To cDisks.Count - 1
                    Dim sSerial As String = "/sys/block/" & cDisks(idx) & "/device/serial"
                    cRows.Add(New ManagementObject(New Dictionary(Of String, Object) From {
                        {"Path", "\\.\PHYSICALDRIVE" & idx},
                        {"SerialNumber", If(File.Exists(sSerial), File.ReadAllText(sSerial).Trim, "")}}))
                Next
            Case "win32_networkadapter"
                ' MACAddress in upper case with colons; Nothing for an all-zero address.
                For Each sNet As String In Directory.GetDirectories("/sys/class/net").OrderBy(Function(n) n, StringComparer.Ordinal)
                    Dim sMac As String = File.ReadAllText(Path.Combine(sNet, "address")).Trim.ToUpper
                    cRows.Add(New ManagementObject(New Dictionary(Of String, Object) From {
                        {"MACAddress", If(sMac.Replace("0", "").Replace(":", "").Length = 0, Nothing, sMac)}}))
                Next
            Case Else
                Throw New NotSupportedException("No rows for " & sClassName)
        End Select
        Return New ManagementObjectCollection(cRows)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

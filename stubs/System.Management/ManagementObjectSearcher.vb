' Stand-in for Windows' WMI (System.Management) under Mono: answers the four classes that the
' program queries from this machine's own data under /sys and /proc. A missing source gives no
' objects, as a class with no instances would.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq

Public Class ManagementObjectSearcher
    Private ReadOnly className As String

    ' "Select * From Win32_BaseBoard" names the class last.
    Public Sub New(queryString As String)
        ' Only the last word is kept, so a WHERE clause or other WQL is ignored, unlike WMI, which
        ' filters by it.
        className = queryString.Trim().Split(" "c).Last()
    End Sub

    ''' <summary>
    ''' This returns a List rather than WMI's ManagementObjectCollection, and each object carries
    ''' only the single property set here, while WMI fills all of the class's properties.
    ''' </summary>
    Public Function [Get]() As List(Of ManagementObject)
        Dim found As New List(Of ManagementObject)
        Select Case className
            Case "Win32_BaseBoard"
                Dim serial = ReadText("/sys/class/dmi/id/board_serial")
                If serial IsNot Nothing Then found.Add(New ManagementObject("SerialNumber", serial))
            Case "Win32_Processor"
                Dim id = ProcessorId()
                If id IsNot Nothing Then found.Add(New ManagementObject("ProcessorId", id))
            Case "Win32_NetworkAdapterConfiguration"
                For Each adapter In Folders("/sys/class/net")
                    Dim mac = ReadText(Path.Combine(adapter, "address"))
                    If mac = "00:00:00:00:00:00" OrElse mac = "" Then mac = Nothing
                    found.Add(New ManagementObject("MACAddress", mac?.ToUpperInvariant()))
                Next
            Case "Win32_DiskDrive"
                ' Only block devices backed by hardware (with a device link), in 512-byte sectors.
                For Each disk In Folders("/sys/block")
                    Dim sectors = ReadText(Path.Combine(disk, "size"))
                    If sectors IsNot Nothing AndAlso Directory.Exists(Path.Combine(disk, "device")) Then
                        found.Add(New ManagementObject("Size", CULng(sectors) * 512UL))
                    End If
                Next
        End Select
        Return found
    End Function

    ' As CPUID gives it: the feature bits (EDX of leaf 1) then the signature (EAX), in hex.
    Private Shared Function ProcessorId() As String
        Dim info = ReadText("/proc/cpuinfo")
        If info Is Nothing Then Return Nothing
        Dim fields As New Dictionary(Of String, String)
        For Each line In info.Split(ControlChars.Lf)
            Dim colon = line.IndexOf(":"c)
            If colon > 0 AndAlso Not fields.ContainsKey(line.Substring(0, colon).Trim()) Then
                fields(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
            End If
        Next
        If Not (fields.ContainsKey("cpu family") AndAlso fields.ContainsKey("model") AndAlso fields.ContainsKey("flags")) Then Return Nothing
        Dim family = CInt(fields("cpu family")), model = CInt(fields("model"))
        Dim stepping = If(fields.ContainsKey("stepping"), CInt(fields("stepping")), 0)
        Dim signature = stepping Or ((model And &HF) << 4) Or (Math.Min(family, 15) << 8) Or ((model >> 4) << 16) Or (Math.Max(family - 15, 0) << 20)
        Dim bitNames = "fpu vme de pse tsc msr pae mce cx8 apic - sep mtrr pge mca cmov pat pse36 pn clflush - dts acpi mmx fxsr sse sse2 ss ht tm ia64 pbe".Split(" "c)
        Dim flags = fields("flags").Split(" "c)
        Dim features As UInteger = 0
        For bit = 0 To 31
            If flags.Contains(bitNames(bit)) Then features = features Or (1UI << bit)
        Next
        Return features.ToString("X8") & signature.ToString("X8")
    End Function

    Private Shared Function Folders(parent As String) As IEnumerable(Of String)
        If Not Directory.Exists(parent) Then Return New String() {}
        Return Directory.GetFileSystemEntries(parent).OrderBy(Function(f) f)
    End Function

    Private Shared Function ReadText(file As String) As String
        Try
            Return System.IO.File.ReadAllText(file).Trim()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class

Public Class ManagementObject
    Private ReadOnly properties As New Dictionary(Of String, Object)

    Friend Sub New(propertyName As String, value As Object)
        properties(propertyName) = value
    End Sub

    Default Public ReadOnly Property Item(propertyName As String) As Object
        Get
            ' A property that was not set throws KeyNotFoundException here, whereas WMI throws
            ' ManagementException.
            Return properties(propertyName)
        End Get
    End Property
End Class

' Stand-in for WMI (System.Management), which Mono does not implement: answers the one query the
' program makes, "select MaxClockSpeed from Win32_Processor", from the processor's own figures
' (cpufreq's maximum frequency, else the "cpu MHz" of /proc/cpuinfo), in MHz as WMI gives it.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.System.Management
    Public Class ManagementObjectSearcher
        Private ReadOnly Query As Match

        Public Sub New(queryString As String)
            Query = Regex.Match(queryString, "^\s*select\s+(.+?)\s+from\s+(\w+)\s*$", RegexOptions.IgnoreCase)
        End Sub

        ''' <summary>One object per processor package, holding the selected properties.</summary>
        Public Function [Get]() As ManagementObjectCollection
            If Not Query.Success OrElse Not Query.Groups(2).Value.Equals("Win32_Processor", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("WMI query not supported here")
            End If
            Dim Result As New ManagementObject
            For Each Name As String In Query.Groups(1).Value.Split(","c).Select(Function(s) s.Trim())
                If Not Name.Equals("MaxClockSpeed", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException("WMI property not supported here: " & Name)
                Result.Properties(Name) = MaxClockSpeed()
            Next
            Return New ManagementObjectCollection From {Result}
        End Function

        Private Shared Function MaxClockSpeed() As UInteger
            Const CpuFreq As String = "/sys/devices/system/cpu/cpu0/cpufreq/cpuinfo_max_freq"
            If File.Exists(CpuFreq) Then Return CUInt(CLng(File.ReadAllText(CpuFreq).Trim()) \ 1000) ' kHz
            Dim Line = File.ReadLines("/proc/cpuinfo").FirstOrDefault(Function(l) l.StartsWith("cpu MHz"))
            If Line Is Nothing Then Return 0
            Return CUInt(Math.Round(Double.Parse(Line.Split(":"c)(1).Trim(), Globalization.CultureInfo.InvariantCulture)))
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property
    End Class
End Namespace

' Stand-in for WMI (System.Management), which Mono does not implement: answers the one query the
' program makes, "select MaxClockSpeed from Win32_Processor", from the processor's own figures
' (cpufreq's maximum frequency, else the "cpu MHz" of /proc/cpuinfo), in MHz as WMI gives it.
Imports System.IO

Namespace Global.System.Management
    Public Class ManagementObjectSearcher
        Private ReadOnly Query As String

        Public Sub New(queryString As String)
            Query = queryString
        End Sub

        ''' <summary>One object for the processor, holding its MaxClockSpeed.</summary>
        Public Function [Get]() As ManagementObjectCollection
            If Not Query.Equals("select MaxClockSpeed from Win32_Processor", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("WMI query not supported here: " & Query)
            End If
            Return New ManagementObjectCollection From {New ManagementObject From {{"MaxClockSpeed", MaxClockSpeed()}}}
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

    ''' <summary>A WMI object's properties, read by name.</summary>
    Public Class ManagementObject
        Inherits Dictionary(Of String, Object)
    End Class
End Namespace

' Stand-in for the one WMI query MainForm makes through System.Management, whose searcher Mono
' does not implement. It answers Win32_Processor from /proc/cpuinfo (see HostFiles), one object
' for each physical processor; a property cpuinfo does not hold is Nothing.
Namespace System.Management
    Public Class ManagementObjectSearcher
        Private ReadOnly query As String

        Public Sub New(queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As ManagementObject()
            If Not Regex.IsMatch(query, "\bFROM\s+Win32_Processor\b", RegexOptions.IgnoreCase) Then Return New ManagementObject() {}
            Return ReadCpuInfo().GroupBy(Function(block) Text(block, "physical id")).
                Select(Function(processor) Win32Processor(processor.First())).ToArray()
        End Function

        Private Shared Function Win32Processor(block As Dictionary(Of String, String)) As ManagementObject
            Dim properties As New Dictionary(Of String, Object) From {
                {"Name", Text(block, "model name")},
                {"NumberOfCores", Number(block, "cpu cores")},
                {"NumberOfLogicalProcessors", Number(block, "siblings")}
            }

            ' cpuinfo_max_freq holds kHz; "cpu MHz" is the clock of the moment.
            Dim maxFrequency = ReadNumber(HostPath("/sys/devices/system/cpu/cpu0/cpufreq/cpuinfo_max_freq"))
            Dim megahertz As Double
            If maxFrequency.HasValue Then
                properties("MaxClockSpeed") = maxFrequency.Value / 1000
            ElseIf Double.TryParse(Text(block, "cpu MHz"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, megahertz) Then
                properties("MaxClockSpeed") = megahertz
            End If

            ' The CPUID signature: stepping, model and family in the low bits, with the model's high
            ' nibble and the family above 15 in the extended fields.
            Dim family = Number(block, "cpu family"), model = Number(block, "model"), stepping = Number(block, "stepping")
            If family.HasValue AndAlso model.HasValue AndAlso stepping.HasValue Then
                Dim signature = (model.Value >> 4) << 16 Or Math.Min(family.Value, 15) << 8 Or (model.Value And 15) << 4 Or stepping.Value
                If family.Value > 15 Then signature = signature Or (family.Value - 15) << 20
                properties("ProcessorId") = signature.ToString("X8")
            End If
            Return New ManagementObject(properties)
        End Function

        Private Shared Function Text(block As Dictionary(Of String, String), key As String) As String
            Dim value As String = Nothing
            block.TryGetValue(key, value)
            Return value
        End Function

        Private Shared Function Number(block As Dictionary(Of String, String), key As String) As Integer?
            Dim value As Integer
            If Integer.TryParse(Text(block, key), value) Then Return value
            Return Nothing
        End Function
    End Class

    Public Class ManagementObject
        Private ReadOnly properties As Dictionary(Of String, Object)

        Friend Sub New(properties As Dictionary(Of String, Object))
            Me.properties = properties
        End Sub

        ''' <summary>
        ''' Nothing for a property this object does not have.
        ''' </summary>
        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                properties.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property
    End Class
End Namespace

' Stand-in for the LibreHardwareMonitor library, which no package registry here serves. It holds
' only the members MainForm calls, and reads the Linux kernel's own sensors (see HostFiles): one
' CPU whose sensors are /sys/class/hwmon's temperatures, voltages and powers and the cores'
' current clocks from /sys/devices/system/cpu. Like the library, it numbers the cores from 1.
Namespace LibreHardwareMonitor.Hardware
    ''' <summary>
    ''' Only Cpu is defined in this stub, while the library's enum also lists other kinds of
    ''' hardware, such as the motherboard, memory, GPUs and storage.
    ''' </summary>
    Public Enum HardwareType
        Cpu
    End Enum

    ''' <summary>
    ''' The library's enum holds more kinds than these five, such as Current and Fan.
    ''' </summary>
    Public Enum SensorType
        Voltage
        Clock
        Temperature
        Load
        Power
    End Enum

    ''' <summary>
    ''' Empty in this stub, while the library's parameters carry a name, a value and a default
    ''' value.
    ''' </summary>
    Public Interface IParameter
    End Interface

    Public Interface IVisitor
        Sub VisitComputer(computer As IComputer)
        Sub VisitHardware(hardware As IHardware)
        Sub VisitSensor(sensor As ISensor)
        Sub VisitParameter(parameter As IParameter)
    End Interface

    Public Interface IComputer
        Sub Traverse(visitor As IVisitor)
    End Interface

    Public Interface ISensor
        ReadOnly Property Name As String
        ReadOnly Property SensorType As SensorType
        ''' <summary>Nothing when there is no reading.</summary>
        ReadOnly Property Value As Single?
    End Interface

    Public Interface IHardware
        ReadOnly Property Name As String
        ReadOnly Property HardwareType As HardwareType
        ReadOnly Property Sensors As ISensor()
        ReadOnly Property SubHardware As IHardware()
        Sub Update()
        Sub Accept(visitor As IVisitor)
    End Interface

    Public Class Computer
        Implements IComputer

        Public Property IsCpuEnabled As Boolean
        Public Property IsGpuEnabled As Boolean
        Public Property IsMemoryEnabled As Boolean
        Public Property IsMotherboardEnabled As Boolean
        Public Property IsControllerEnabled As Boolean
        Public Property IsNetworkEnabled As Boolean
        Public Property IsStorageEnabled As Boolean
        Public ReadOnly Property Hardware As New List(Of IHardware)

        ''' <summary>
        ''' Only the CPU is known here; the other groups list nothing.
        ''' </summary>
        Public Sub Open()
            If IsCpuEnabled Then Hardware.Add(New CpuHardware())
        End Sub

        Public Sub Close()
            Hardware.Clear()
        End Sub

        Public Sub Accept(visitor As IVisitor)
            visitor.VisitComputer(Me)
        End Sub

        Public Sub Traverse(visitor As IVisitor) Implements IComputer.Traverse
            For Each item In Hardware
                item.Accept(visitor)
            Next
        End Sub
    End Class

    Friend Class CpuHardware
        Implements IHardware

        Private ReadOnly readings As New List(Of KernelSensor)

        ''' <summary>
        ''' Named by the first "model name" of /proc/cpuinfo. The sensors are found once, here;
        ''' Update only reads them again.
        ''' </summary>
        Public Sub New()
            Name = If(ReadCpuInfo().Where(Function(block) block.ContainsKey("model name")).
                      Select(Function(block) block("model name")).FirstOrDefault(), "CPU")

            Dim hwmonFolder = HostPath("/sys/class/hwmon")
            If Directory.Exists(hwmonFolder) Then
                For Each folder In Directory.GetDirectories(hwmonFolder, "hwmon*").OrderBy(Function(f) f, StringComparer.Ordinal)
                    For Each inputFile In Directory.GetFiles(folder, "*_input").OrderBy(Function(f) f, StringComparer.Ordinal)
                        ' temp1_input holds millidegrees, in0_input millivolts, power1_input microwatts.
                        Dim found = Regex.Match(Path.GetFileName(inputFile), "^(temp|in|power)\d+(?=_input$)")
                        If Not found.Success Then Continue For
                        Dim labelFile = Path.Combine(folder, found.Value & "_label")
                        Dim label = If(File.Exists(labelFile), File.ReadAllText(labelFile).Trim(), found.Value)
                        ' coretemp labels its cores from "Core 0".
                        label = Regex.Replace(label, "^Core (\d+)$", Function(core) "CPU Core #" & (CInt(core.Groups(1).Value) + 1))
                        Select Case found.Groups(1).Value
                            Case "temp" : readings.Add(New KernelSensor(label, SensorType.Temperature, inputFile, 1000))
                            Case "in" : readings.Add(New KernelSensor(label, SensorType.Voltage, inputFile, 1000))
                            Case Else : readings.Add(New KernelSensor(label, SensorType.Power, inputFile, 1000000))
                        End Select
                    Next
                Next
            End If

            Dim cpuFolder = HostPath("/sys/devices/system/cpu")
            If Directory.Exists(cpuFolder) Then
                Dim cores = Directory.GetDirectories(cpuFolder, "cpu*").
                    Select(Function(folder) Regex.Match(Path.GetFileName(folder), "^cpu(\d+)$")).
                    Where(Function(found) found.Success).OrderBy(Function(found) CInt(found.Groups(1).Value))
                For Each core In cores
                    ' scaling_cur_freq holds kHz.
                    Dim inputFile = Path.Combine(cpuFolder, core.Value, "cpufreq", "scaling_cur_freq")
                    If File.Exists(inputFile) Then readings.Add(New KernelSensor("Core #" & (CInt(core.Groups(1).Value) + 1), SensorType.Clock, inputFile, 1000))
                Next
            End If
        End Sub

        Public ReadOnly Property Name As String Implements IHardware.Name

        Public ReadOnly Property HardwareType As HardwareType Implements IHardware.HardwareType
            Get
                Return HardwareType.Cpu
            End Get
        End Property

        Public ReadOnly Property Sensors As ISensor() Implements IHardware.Sensors
            Get
                Return readings.ToArray()
            End Get
        End Property

        Public ReadOnly Property SubHardware As IHardware() Implements IHardware.SubHardware
            Get
                Return New IHardware() {}
            End Get
        End Property

        Public Sub Update() Implements IHardware.Update
            For Each reading In readings
                reading.Read()
            Next
        End Sub

        Public Sub Accept(visitor As IVisitor) Implements IHardware.Accept
            visitor.VisitHardware(Me)
        End Sub
    End Class

    Friend Class KernelSensor
        Implements ISensor

        Private ReadOnly file As String
        Private ReadOnly divisor As Double
        Private reading As Single?

        Public Sub New(name As String, type As SensorType, file As String, divisor As Double)
            Me.Name = name
            SensorType = type
            Me.file = file
            Me.divisor = divisor
        End Sub

        Public ReadOnly Property Name As String Implements ISensor.Name
        Public ReadOnly Property SensorType As SensorType Implements ISensor.SensorType

        Public ReadOnly Property Value As Single? Implements ISensor.Value
            Get
                Return reading
            End Get
        End Property

        ''' <summary>
        ''' A file that is gone or unreadable leaves no reading.
        ''' </summary>
        Public Sub Read()
            Dim raw = ReadNumber(file)
            reading = Nothing
            If raw.HasValue Then reading = CSng(raw.Value / divisor)
        End Sub
    End Class
End Namespace

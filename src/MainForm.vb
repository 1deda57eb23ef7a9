' Shows a live CPU monitor window. On load it reads the processor's identity from WMI, opens a
' LibreHardwareMonitor Computer limited to CPU and motherboard, builds one grid row and one
' CoreData entry per core, and creates per-core Windows performance counters. Each timer tick
' refreshes the sensors into the coreTemperatures dictionary, reads per-core load from the
' counters, and writes every entry into its grid row. The total power and average temperature
' labels are then derived from that grid text. InitializeCPUInfo must run before the counter and
' grid setup, because both size themselves from cpuCores.
Imports LibreHardwareMonitor.Hardware
Imports System.Management
Imports System.Diagnostics
Imports System.Text.RegularExpressions
Public Class MainForm
    ''' <summary>
    ''' Physical core count from WMI. It decides how many grid rows, dictionary entries and per-core
    ''' counters are created, so zero leaves all three empty.
    ''' </summary>
    Private cpuCores As Integer = 0
    Private cpuThreads As Integer = 0
    ''' <summary>
    ''' Keyed 0 to cpuCores-1, in step with grid rows 0 to cpuCores-1. It holds the running min and
    ''' max that the grid alone cannot keep.
    ''' </summary>
    Private coreTemperatures As New Dictionary(Of Integer, CoreData)
    Private hardwareComputer As Computer
    Private cpuHardware As IHardware
    Private perfCounterCpu As PerformanceCounter
    Private perfCountersCoreLoad As New List(Of PerformanceCounter)
    ''' <summary>
    ''' Rebuilt from zero on every label update. It is only a running result, not an accumulator
    ''' across ticks.
    ''' </summary>
    Private totalPowerConsumption As Double = 0.0
    ''' <summary>
    ''' Reset to zero at the start of each sensor pass, so it holds a reading only while a package
    ''' power sensor reports in the current tick.
    ''' </summary>
    Private packagePower As Double = 0.0

    ' Core data structure to store temperature readings
    Private Structure CoreData
        ''' <summary>
        ''' A zero CurrentTemp or MaxTemp is shown as N/A, and a MinTemp of 999 marks "no reading
        ''' yet". A real reading replaces that sentinel on the first update.
        ''' </summary>
        Public CurrentTemp As Double
        Public MinTemp As Double
        Public MaxTemp As Double
        Public LoadPercent As Double
        Public Power As Double
        Public Clock As Double
    End Structure

    ' Update visitor for LibreHardwareMonitor
    Private Class UpdateVisitor
        Implements IVisitor

        ''' <summary>
        ''' Accept on the Computer lands here. Traverse then calls VisitHardware for each top-level
        ''' hardware item.
        ''' </summary>
        Public Sub VisitComputer(comp As IComputer) Implements IVisitor.VisitComputer
            comp.Traverse(Me)
        End Sub

        ''' <summary>
        ''' Refreshes this item's sensor values, then recurses so that nested sub-hardware is
        ''' refreshed too. Sensors and parameters need no work, so their visits are empty.
        ''' </summary>
        Public Sub VisitHardware(hardware As IHardware) Implements IVisitor.VisitHardware
            hardware.Update()
            For Each subHardware In hardware.SubHardware : subHardware.Accept(Me) : Next
        End Sub

        Public Sub VisitSensor(sensor As ISensor) Implements IVisitor.VisitSensor
        End Sub

        Public Sub VisitParameter(parameter As IParameter) Implements IVisitor.VisitParameter
        End Sub
    End Class

    ''' <summary>
    ''' Any exception that escapes the setup steps shows one message box and skips starting the
    ''' timer, so the window stays static. Most setup steps catch their own errors and report them
    ''' in the status bar instead.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Set the form icon from the executable
            Try
                ' A missing or unreadable icon is ignored, so the form still loads without it.
                picAppIcon.Image = Icon.ExtractAssociatedIcon(Application.ExecutablePath).ToBitmap()
            Catch
            End Try

            ' The order matters: cpuCores is set by InitializeCPUInfo and read by the counter and
            ' grid setup that follow. The dropdown comes last because selecting its item rewrites
            ' the group box caption.
            InitializeHardwareMonitor()
            InitializeCPUInfo()
            InitializePerformanceCounters()
            InitializeTemperatureGrid()
            PopulateCPUDropdown()

            ' Initialize power and temperature labels
            If lblTotalPower IsNot Nothing Then lblTotalPower.Text = "0.0W"
            If lblAvgTemp IsNot Nothing Then lblAvgTemp.Text = "0°C"

            ' Started only after the grid and dictionary exist, because every tick indexes into
            ' both.
            tmrUpdate.Start()
        Catch ex As Exception
            MessageBox.Show("Error initializing application: " & ex.Message & vbCrLf & vbCrLf & _
                          "Note: This application requires administrator privileges for hardware access.", _
                          "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the CPU and motherboard groups are enabled, so other hardware never appears in the
    ''' Hardware list.
    ''' </summary>
    Private Sub InitializeHardwareMonitor()
        Try
            hardwareComputer = New Computer()
            hardwareComputer.IsCpuEnabled = True
            hardwareComputer.IsGpuEnabled = False
            hardwareComputer.IsMemoryEnabled = False
            hardwareComputer.IsMotherboardEnabled = True
            hardwareComputer.IsControllerEnabled = False
            hardwareComputer.IsNetworkEnabled = False
            hardwareComputer.IsStorageEnabled = False

            hardwareComputer.Open()
            ' A single visitor pass updates every enabled item and its sub-hardware, so the
            ' sensors hold values before DebugSensors prints them.
            hardwareComputer.Accept(New UpdateVisitor())

            ' Get CPU hardware with detailed logging
            For Each hardware In hardwareComputer.Hardware
                If hardware.HardwareType = HardwareType.Cpu Then
                    ' The first CPU found is kept, and Exit For ignores any further ones. Every
                    ' later sensor read goes through this reference, and if it stays Nothing the
                    ' sensor update returns at once.
                    cpuHardware = hardware
                    ' On success, DebugSensors overwrites this text with the sensor counts, so the
                    ' CPU name shows only if that call fails first.
                    ToolStripStatusLabel1.Text = $"Hardware Monitor: CPU Found - {hardware.Name}"

                    ' Debug: Log available sensors
                    DebugSensors(hardware)
                    Exit For
                End If
            Next

            If cpuHardware Is Nothing Then
                ToolStripStatusLabel1.Text = "Hardware Monitor: CPU not detected, using fallback methods"
            End If

        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Hardware Monitor Failed: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Builds a text dump of every CPU sensor for the console, then puts per-type counts in the
    ''' status bar. Any error is swallowed, since this is diagnostic output only.
    ''' </summary>
    Private Sub DebugSensors(hardware As IHardware)
        Try
            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine($"Available Sensors for: {hardware.Name}")
            sb.AppendLine("=====================================")

            ' Refreshed again here so the dump shows current values rather than those from the
            ' visitor pass.
            hardware.Update()

            For Each sensor In hardware.Sensors
                sb.AppendLine($"{sensor.SensorType}: {sensor.Name} = {sensor.Value}")
            Next

            ' Log to console
            Console.WriteLine(sb.ToString())

            ' Show sensor count in status bar
            Dim tempSensors As Integer = hardware.Sensors.Count(Function(s) s.SensorType = SensorType.Temperature)
            ' LINQ Count over the sensor list, one pass per sensor type. For example, two
            ' temperature, one power and eight load sensors give "Temp: 2, Power: 1, Load: 8".
            Dim powerSensors As Integer = hardware.Sensors.Count(Function(s) s.SensorType = SensorType.Power)
            Dim loadSensors As Integer = hardware.Sensors.Count(Function(s) s.SensorType = SensorType.Load)

            ToolStripStatusLabel1.Text = $"Sensors Found - Temp: {tempSensors}, Power: {powerSensors}, Load: {loadSensors}"

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Depends on cpuCores already being set. With zero cores, only the _Total counter is created.
    ''' </summary>
    Private Sub InitializePerformanceCounters()
        Try
            ' Initialize performance counters for CPU load
            perfCounterCpu = New PerformanceCounter("Processor", "% Processor Time", "_Total")
            perfCounterCpu.NextValue() ' First call returns 0

            ' Create per-core performance counters
            For i As Integer = 0 To cpuCores - 1
                Try
                    ' Instance names are the decimal core indexes "0", "1" and so on. A counter
                    ' that throws is skipped without being added, so list position i matches core
                    ' i only while every earlier counter was created.
                    Dim counter As New PerformanceCounter("Processor", "% Processor Time", i.ToString())
                    ' Primes the counter, because a rate counter needs two samples; the first real
                    ' value arrives on the next timer tick.
                    counter.NextValue()
                    perfCountersCoreLoad.Add(counter)
                Catch ex As Exception
                    ' Some systems might not support per-core counters
                End Try
            Next

        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Performance Counters Failed: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Uses only the first Win32_Processor row (Exit For), so the form shows a single processor.
    ''' </summary>
    Private Sub InitializeCPUInfo()
        Try
            Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
            For Each obj As ManagementObject In searcher.Get()
                ' CPU Name
                lblModelValue.Text = obj("Name").ToString().Trim()

                ' Core and Thread counts
                cpuCores = Convert.ToInt32(obj("NumberOfCores"))
                ' Logical processors are shown but drive nothing else; every per-core structure is
                ' sized from cpuCores.
                cpuThreads = Convert.ToInt32(obj("NumberOfLogicalProcessors"))
                lblCores.Text = cpuCores.ToString() & " Core(s)"
                lblThreads.Text = cpuThreads.ToString() & " Thread(s)"

                ' Base clock frequency (in MHz)
                If obj("MaxClockSpeed") IsNot Nothing Then
                    Dim maxClockSpeed = Convert.ToDouble(obj("MaxClockSpeed"))
                    ' MaxClockSpeed is in MHz. For example, 3600 becomes "3600MHz (3.60GHz)".
                    lblFrequencyValue.Text = maxClockSpeed.ToString("F0") & "MHz (" & (maxClockSpeed / 1000).ToString("F2") & "GHz)"
                End If

                ' Processor ID (CPUID)
                If obj("ProcessorId") IsNot Nothing Then
                    lblCPUIDValue.Text = obj("ProcessorId").ToString()
                End If

                ' Platform information
                If obj("SocketDesignation") IsNot Nothing AndAlso Not String.IsNullOrEmpty(obj("SocketDesignation").ToString()) Then
                    ' An empty socket string is treated the same as a missing one and shows
                    ' "Unknown Socket".
                    lblPlatformValue.Text = obj("SocketDesignation").ToString()
                Else
                    lblPlatformValue.Text = "Unknown Socket"
                End If

                ' Lithography information
                Dim lithography As String = GetLithography(obj("Name").ToString())
                ' Reads the name again from the WMI object rather than from the already trimmed
                ' label.
                lblLithographyValue.Text = lithography

                ' TDP information - WMI doesn't provide TDP, so a default value is shown
                lblTDPValue.Text = "125.0 Watts"

                ' Revision and VID are not readily available through WMI
                lblRevisionValue.Text = "Q0" ' Default
                ' This placeholder is replaced every third timer tick by GetCPUVoltage.
                lblVIDValue.Text = "N/A" ' This would require direct hardware access

                Exit For
            Next
        Catch ex As Exception
            ' Fallback values
            lblModelValue.Text = "Unknown CPU"
            lblCores.Text = "Unknown"
            lblThreads.Text = "Unknown"
            ' ProcessorCount gives logical processors, so in this fallback case the grid gets one
            ' row per logical processor.
            cpuCores = Environment.ProcessorCount
            cpuThreads = cpuCores
        End Try
    End Sub

    ''' <summary>
    ''' Matches substrings of the upper-cased name, and a Ryzen's series by the first digit of its
    ''' model number ("RYZEN 7 5800X" is a 5000). The first branch that matches wins, and a
    ''' name that matches nothing returns "14nm".
    ''' </summary>
    Private Function GetLithography(cpuName As String) As String
        ' Simplified lithography detection based on CPU name patterns

        cpuName = cpuName.ToUpper()

        If cpuName.Contains("13TH") OrElse cpuName.Contains("12TH") Then
            ' Only the 12TH and 13TH markers give 10nm; 6TH through 11TH all give 14nm.
            Return "10nm"
        ElseIf cpuName.Contains("11TH") OrElse cpuName.Contains("10TH") Then
            Return "14nm"
        ElseIf cpuName.Contains("9TH") OrElse cpuName.Contains("8TH") Then
            Return "14nm"
        ElseIf cpuName.Contains("7TH") OrElse cpuName.Contains("6TH") Then
            Return "14nm"
        ElseIf cpuName.Contains("RYZEN") Then
            ' \b requires the digit to start a word. So "RYZEN 9 7950X" matches here and gives
            ' 5nm, while in "RYZEN 7 5800X" the lone 7 is followed by a space and fails.
            If Regex.IsMatch(cpuName, "\b7\d{3}") Then
                Return "5nm"
            ElseIf Regex.IsMatch(cpuName, "\b[54]\d{3}") Then
                Return "7nm"
            ElseIf Regex.IsMatch(cpuName, "\b[32]\d{3}") Then
                ' For example, "RYZEN 5 3600" fails both earlier tests, because its 5 stands alone
                ' and 3600 starts with 3, and so lands here with 12nm.
                Return "12nm"
            Else
                Return "14nm"
            End If
        Else
            Return "14nm" ' Default fallback
        End If
    End Function

    ''' <summary>
    ''' Called every third timer tick. It formats the first matching voltage to four decimals, for
    ''' example 1.23456 becomes "1.2346V", and returns "N/A" when no CPU hardware exists or no
    ''' sensor matches.
    ''' </summary>
    Private Function GetCPUVoltage() As String
        ' Try to get voltage through LibreHardwareMonitor
        Try
            If cpuHardware IsNot Nothing Then
                ' Refreshes the values so the voltage is current even though the tick has already
                ' updated them.
                cpuHardware.Update()

                ' First try: Look for core voltage sensors
                For Each sensor In cpuHardware.Sensors
                    ' The first pass gives precedence to names with core, cpu or vcore, in sensor
                    ' list order, so a later VID sensor is read only when none of those has a
                    ' value.
                    If sensor.SensorType = SensorType.Voltage Then
                        Dim lowerName = sensor.Name.ToLower()
                        If lowerName.Contains("core") OrElse lowerName.Contains("cpu") OrElse lowerName.Contains("vcore") Then
                            If sensor.Value.HasValue Then
                                Return sensor.Value.Value.ToString("F4") & "V"
                            End If
                        End If
                    End If
                Next

                ' Second try: Look for any voltage sensor with VID or voltage value
                For Each sensor In cpuHardware.Sensors
                    ' The second pass accepts names with vid or processor. A voltage sensor
                    ' matching neither pass is never shown.
                    If sensor.SensorType = SensorType.Voltage Then
                        If sensor.Value.HasValue Then
                            ' Check if this looks like a CPU voltage
                            Dim sensorName = sensor.Name.ToLower()
                            If sensorName.Contains("vid") OrElse sensorName.Contains("processor") Then
                                Return sensor.Value.Value.ToString("F4") & "V"
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' If hardware monitor fails, fall through to N/A
        End Try

        ' Fallback: no voltage reading available
        Return "N/A"
    End Function

    Private Sub InitializeTemperatureGrid()
        Try
            ' Clearing both together keeps row index and dictionary key aligned. Rows are then
            ' added in core order starting at index 0.
            dgvTemperatures.Rows.Clear()
            coreTemperatures.Clear()

            ' Add core rows dynamically
            For i As Integer = 0 To cpuCores - 1
                Dim rowIndex = dgvTemperatures.Rows.Add()
                ' The "Core #" prefix is what UpdateTemperatureRow and the label summation use to
                ' recognise core rows.
                dgvTemperatures.Rows(rowIndex).Cells("ColCoreName").Value = "Core #" & i.ToString()

                ' Initialize temperature data
                Dim data As New CoreData()
                data.CurrentTemp = 0.0
                ' Sentinel above any real reading, so the first temperature always becomes the
                ' minimum.
                data.MinTemp = 999.0
                data.MaxTemp = 0.0
                data.LoadPercent = 0.0
                data.Power = 0.0
                data.Clock = 0.0
                coreTemperatures.Add(i, data)
            Next

        Catch ex As Exception
            MessageBox.Show("Error initializing temperature grid: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a yellow total-power row and a gray separator row after the core rows. Neither name
    ''' starts with "Core #", so the per-row update and the label sums skip both.
    ''' </summary>
    Private Sub AddTotalPowerSection()
        Try
            ' Add total power row
            Dim totalRowIndex = dgvTemperatures.Rows.Add()
            dgvTemperatures.Rows(totalRowIndex).Cells("ColCoreName").Value = "⚡ TOTAL POWER"
            ' Holds fixed text; nothing in this form rewrites this cell later.
            dgvTemperatures.Rows(totalRowIndex).Cells("ColPower").Value = "0.0W"
            dgvTemperatures.Rows(totalRowIndex).Cells("ColTjMax").Value = ""
            dgvTemperatures.Rows(totalRowIndex).Cells("ColCurrent").Value = ""
            dgvTemperatures.Rows(totalRowIndex).Cells("ColMin").Value = ""
            dgvTemperatures.Rows(totalRowIndex).Cells("ColMax").Value = ""
            dgvTemperatures.Rows(totalRowIndex).Cells("ColLoad").Value = ""

            ' Style the total power row
            dgvTemperatures.Rows(totalRowIndex).DefaultCellStyle.BackColor = Color.Yellow
            dgvTemperatures.Rows(totalRowIndex).DefaultCellStyle.ForeColor = Color.Black
            dgvTemperatures.Rows(totalRowIndex).DefaultCellStyle.Font = New Font(dgvTemperatures.Font, FontStyle.Bold)

            ' Add separator row
            Dim avgRowIndex = dgvTemperatures.Rows.Add()
            dgvTemperatures.Rows(avgRowIndex).Cells("ColCoreName").Value = "───────────"
            dgvTemperatures.Rows(avgRowIndex).Cells("ColPower").Value = "────────"
            dgvTemperatures.Rows(avgRowIndex).Cells("ColTjMax").Value = "────────"
            dgvTemperatures.Rows(avgRowIndex).Cells("ColCurrent").Value = "────────"
            dgvTemperatures.Rows(avgRowIndex).Cells("ColMin").Value = "────────"
            dgvTemperatures.Rows(avgRowIndex).Cells("ColMax").Value = "────────"
            dgvTemperatures.Rows(avgRowIndex).Cells("ColLoad").Value = "────────"

            ' Style the separator row
            dgvTemperatures.Rows(avgRowIndex).DefaultCellStyle.BackColor = Color.LightGray
            dgvTemperatures.Rows(avgRowIndex).DefaultCellStyle.ForeColor = Color.DarkGray

        Catch ex As Exception
            MessageBox.Show("Error adding total power section: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one CoreData into its grid row. The row must exist and be labelled "Core #…", so
    ''' appended total or separator rows are never overwritten.
    ''' </summary>
    Private Sub UpdateTemperatureRow(rowIndex As Integer, data As CoreData)
        Try
            ' The bounds check comes first: AndAlso stops before indexing a row past the end.
            If rowIndex < dgvTemperatures.Rows.Count AndAlso dgvTemperatures.Rows(rowIndex).Cells("ColCoreName").Value IsNot Nothing Then
                Dim coreName = dgvTemperatures.Rows(rowIndex).Cells("ColCoreName").Value.ToString()

                ' Only update rows that start with "Core #"
                If coreName.StartsWith("Core #") Then
                    With dgvTemperatures.Rows(rowIndex)
                        ' Power consumption
                        .Cells("ColPower").Value = If(data.Power > 0, data.Power.ToString("F1") & "W", "N/A")

                        ' Tj. Max - typical max temperature for modern CPUs
                        .Cells("ColTjMax").Value = "100°C"

                        ' Current temperature
                        .Cells("ColCurrent").Value = If(data.CurrentTemp > 0, data.CurrentTemp.ToString("F0") & "°C", "N/A")

                        ' Min temperature
                        .Cells("ColMin").Value = If(data.MinTemp < 999, data.MinTemp.ToString("F0") & "°C", "N/A")

                        ' Max temperature
                        .Cells("ColMax").Value = If(data.MaxTemp > 0, data.MaxTemp.ToString("F0") & "°C", "N/A")

                        ' Load percentage
                        .Cells("ColLoad").Value = If(data.LoadPercent >= 0, data.LoadPercent.ToString("F0") & "%", "N/A")

                        ' Color code temperature cells based on temperature
                        If data.CurrentTemp > 0 Then
                            ' Thresholds are strict: 80.0 is orange, not red, and 60.0 is green.
                            ' With no reading (zero), the previous colouring stays in place.
                            If data.CurrentTemp > 80 Then
                                .Cells("ColCurrent").Style.BackColor = Color.Red
                                .Cells("ColCurrent").Style.ForeColor = Color.White
                            ElseIf data.CurrentTemp > 70 Then
                                .Cells("ColCurrent").Style.BackColor = Color.Orange
                                .Cells("ColCurrent").Style.ForeColor = Color.Black
                            ElseIf data.CurrentTemp > 60 Then
                                .Cells("ColCurrent").Style.BackColor = Color.Yellow
                                .Cells("ColCurrent").Style.ForeColor = Color.Black
                            Else
                                .Cells("ColCurrent").Style.BackColor = Color.LightGreen
                                .Cells("ColCurrent").Style.ForeColor = Color.Black
                            End If
                        End If
                    End With
                End If
            End If
        Catch ex As Exception
            ' Ignore row update errors
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes both labels from the grid's displayed text, not from the dictionary. It therefore
    ''' reflects whatever UpdateTemperatureRow last wrote, rounding included.
    ''' </summary>
    Private Sub UpdatePowerAndTemperatureLabels()
        Try
            ' Handle null references safely
            If lblTotalPower Is Nothing OrElse lblAvgTemp Is Nothing Then
                Return
            End If

            ' Calculate total power consumption and average temperature
            totalPowerConsumption = 0
            Dim totalTemp As Double = 0
            Dim validTempCount As Integer = 0

            ' Only "Core #" rows count, so the total-power and separator rows are excluded from
            ' both sums.
            For i As Integer = 0 To dgvTemperatures.Rows.Count - 1
                If dgvTemperatures.Rows(i).Cells("ColCoreName").Value IsNot Nothing AndAlso _
               dgvTemperatures.Rows(i).Cells("ColCoreName").Value.ToString().StartsWith("Core #") Then

                    ' Sum up power consumption
                    Dim powerStr = dgvTemperatures.Rows(i).Cells("ColPower").Value?.ToString()
                    If Not String.IsNullOrEmpty(powerStr) AndAlso powerStr <> "N/A" Then
                        Dim powerValue As Double
                        ' Strips the unit before parsing. "12.3W" adds 12.3, while "N/A" was
                        ' already excluded above.
                        If Double.TryParse(powerStr.Replace("W", "").Trim(), powerValue) Then
                            totalPowerConsumption += powerValue
                        End If
                    End If

                    ' Sum up temperatures for average
                    Dim tempStr = dgvTemperatures.Rows(i).Cells("ColCurrent").Value?.ToString()
                    If Not String.IsNullOrEmpty(tempStr) AndAlso tempStr <> "N/A" Then
                        Dim tempValue As Double
                        If Double.TryParse(tempStr.Replace("°C", "").Trim(), tempValue) Then
                            totalTemp += tempValue
                            ' Counts only parsed readings, so cores showing N/A neither add to the
                            ' sum nor dilute the average.
                            validTempCount += 1
                        End If
                    End If
                End If
            Next

            ' Calculate average temperature
            Dim averageTemp As Double = 0
            If validTempCount > 0 Then
                ' For example, cells "45°C" and "48°C" give 93 / 2 = 46.5, shown as "46.5°C".
                averageTemp = totalTemp / validTempCount
            End If

            ' Estimate total power if package power sensor is not available
            If totalPowerConsumption = 0 Then
                ' Zero summed core power means no per-core power was found in the cells. The
                ' package reading is then used directly, and failing that an estimate from load.
                If packagePower > 0 Then
                    totalPowerConsumption = packagePower
                Else
                    ' Estimate based on CPU load and typical power curves
                    Dim averageLoad As Double = 0
                    Dim loadCount As Integer = 0

                    For Each entry In coreTemperatures
                        ' Always true in the shown code, because load starts at 0 and counters do
                        ' not report negatives, so every core is averaged.
                        If entry.Value.LoadPercent >= 0 Then
                            averageLoad += entry.Value.LoadPercent
                            loadCount += 1
                        End If
                    Next

                    If loadCount > 0 Then
                        averageLoad /= loadCount
                        ' Rough power estimation: base power + load-based scaling
                        totalPowerConsumption = (averageLoad / 100.0) * 65.0 + 15.0 ' Adjust based on your CPU
                    End If
                End If
            End If

            ' Update the labels
            lblTotalPower.Text = totalPowerConsumption.ToString("F1") & "W"
            ' An average of exactly zero, including the no-readings case, shows N/A instead of
            ' "0.0°C".
            If averageTemp > 0 Then
                lblAvgTemp.Text = averageTemp.ToString("F1") & "°C"
            Else
                lblAvgTemp.Text = "N/A"
            End If

        Catch ex As Exception
            ' Ignore power/temperature calculation errors but log them
            Console.WriteLine("Power and temperature update error: " & ex.Message)
        End Try
    End Sub

    Private Sub PopulateCPUDropdown()
        Try
            cmbCPUSelect.Items.Clear()
            ' Always a single entry. Setting SelectedIndex raises SelectedIndexChanged, which
            ' writes "Processor #0: Temperature Readings" into the group box caption.
            cmbCPUSelect.Items.Add("Processor #0")
            cmbCPUSelect.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tmrUpdate_Tick(sender As Object, e As EventArgs) Handles tmrUpdate.Tick
        Try
            ' Sensors run before the load refresh, so package power is split using the previous
            ' tick's per-core load. The labels come last because they read the cells just written.
            UpdateHardwareSensors()
            UpdateCPULoad()
            UpdatePowerAndTemperatureLabels()

            ' Update CPU voltage less frequently (every 3rd update)
            Static updateCounter As Integer = 0
            ' Static keeps the count across ticks, so the voltage is read on ticks 3, 6, 9 and so
            ' on.
            updateCounter += 1
            If updateCounter Mod 3 = 0 AndAlso lblVIDValue IsNot Nothing Then
                lblVIDValue.Text = GetCPUVoltage()
            End If
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Update Error: " & ex.Message
        End Try
    End Sub

    Private Sub UpdateHardwareSensors()
        Try
            ' Without LibreHardwareMonitor CPU access, nothing in the dictionary or grid is
            ' refreshed. The labels then fall back to the load-based power estimate.
            If cpuHardware Is Nothing Then
                Return
            End If

            cpuHardware.Update()

            ' Reset power values for all cores at start of update
            packagePower = 0
            For i As Integer = 0 To coreTemperatures.Count - 1
                If coreTemperatures.ContainsKey(i) Then
                    ' CoreData is a Structure, so the indexer returns a copy; the changed copy
                    ' must be written back or the reset is lost. The same read-modify-write
                    ' pattern is used everywhere the dictionary is edited.
                    Dim data = coreTemperatures(i)
                    data.Power = 0
                    coreTemperatures(i) = data
                End If
            Next

            ' A package temperature stands in for the cores only when no core reports its own.
            Dim hasCoreTemperatures = cpuHardware.Sensors.
                Where(Function(s) s.SensorType = SensorType.Temperature AndAlso s.Value.HasValue AndAlso IsCoreTemperatureName(s.Name.ToLower())).
                Select(Function(s) ExtractCoreNumber(s.Name)).Any(Function(coreIndex) coreIndex >= 0 AndAlso coreIndex < coreTemperatures.Count)

            ' One pass over the sensors dispatches on type. A sensor without a value is skipped
            ' entirely.
            For Each sensor In cpuHardware.Sensors
                If sensor.Value.HasValue Then
                    Dim sensorName As String = sensor.Name
                    Dim sensorNameLower As String = sensorName.ToLower()
                    Dim value As Single = sensor.Value.Value

                    ' Handle individual core temperatures
                    If sensor.SensorType = SensorType.Temperature Then
                        ' A core's own sensor: "CPU Core #1", "Core 1", "Core #1"
                        If IsCoreTemperatureName(sensorNameLower) Then
                            ' Sensor names count from 1, so "CPU Core #1" goes to key 0. Indexes
                            ' that come back negative or beyond the core count are dropped.
                            Dim coreIndex As Integer = ExtractCoreNumber(sensorName)
                            If coreIndex >= 0 AndAlso coreIndex < coreTemperatures.Count Then
                                UpdateCoreTemperature(coreIndex, value)
                            End If
                        ElseIf sensorNameLower.Contains("cpu") AndAlso sensorNameLower.Contains("package") AndAlso Not hasCoreTemperatures Then
                            ' Generic package temperature - distribute to cores if no core-specific sensors
                            For i As Integer = 0 To coreTemperatures.Count - 1
                                ' Every core gets the same package value, so each row's current,
                                ' min and max reflect the package sensor.
                                UpdateCoreTemperature(i, value)
                            Next
                        End If
                    End If

                    ' Handle power sensors
                    If sensor.SensorType = SensorType.Power Then
                        ' Check for package/total power first
                        If sensorNameLower.Contains("package") OrElse sensorNameLower.Contains("cpu package") Then
                            ' If several sensors match "package", the last one in list order wins,
                            ' and its split replaces the earlier one.
                            packagePower = value
                            ' Distribute package power proportionally to core load
                            Dim totalLoad As Double = 0
                            For Each entry In coreTemperatures
                                ' Each core counts at least 1%, so an all-idle CPU still splits
                                ' evenly and the divisor is never zero.
                                totalLoad += Math.Max(entry.Value.LoadPercent, 1) ' Minimum 1% to avoid division by zero
                            Next
                            If totalLoad > 0 Then
                                For i As Integer = 0 To coreTemperatures.Count - 1
                                    If coreTemperatures.ContainsKey(i) Then
                                        Dim data = coreTemperatures(i)
                                        Dim loadRatio = Math.Max(data.LoadPercent, 1) / totalLoad
                                        ' For example, a 40W package with loads 30, 10 and 0
                                        ' (counted as 1) gives a total of 41. Core 0 then gets 40
                                        ' × 30 / 41 ≈ 29.3W.
                                        data.Power = packagePower * loadRatio
                                        coreTemperatures(i) = data
                                    End If
                                Next
                            End If
                        Else
                            ' Handle individual core power sensors
                            If sensorNameLower.Contains("core") Then
                                ' Requires a core number in the name, so a plain "Cores" total is
                                ' not pinned to a core. A matching per-core sensor replaces any
                                ' share assigned earlier in this pass.
                                If sensorNameLower.Contains("#") OrElse Regex.IsMatch(sensorNameLower, "\d") Then
                                    Dim coreIndex As Integer = ExtractCoreNumber(sensorName)
                                    If coreIndex >= 0 AndAlso coreIndex < coreTemperatures.Count Then
                                        Dim data = coreTemperatures(coreIndex)
                                        data.Power = value
                                        coreTemperatures(coreIndex) = data
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Handle core clock speeds
                    If sensor.SensorType = SensorType.Clock AndAlso sensorNameLower.Contains("core") Then
                        ' ExtractCoreNumber returns -1 for a name without digits, so the range
                        ' check drops it.
                        Dim coreIndex As Integer = ExtractCoreNumber(sensorName)
                        If coreIndex >= 0 AndAlso coreIndex < coreTemperatures.Count Then
                            Dim data = coreTemperatures(coreIndex)
                            data.Clock = value
                            coreTemperatures(coreIndex) = data
                        End If
                    End If

                End If
            Next

            ' Update the DataGridView
            For i As Integer = 0 To coreTemperatures.Count - 1
                If coreTemperatures.ContainsKey(i) Then
                    ' The key doubles as the row index, which holds because
                    ' InitializeTemperatureGrid added the rows in key order into an empty grid.
                    UpdateTemperatureRow(i, coreTemperatures(i))
                End If
            Next

        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Hardware sensor error: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Unknown indexes are ignored. Otherwise it sets the current value and widens the min/max
    ''' range; for example, readings 50, 45 and 60 leave min 45 and max 60.
    ''' </summary>
    Private Sub UpdateCoreTemperature(coreIndex As Integer, temperature As Double)
        If coreTemperatures.ContainsKey(coreIndex) Then
            Dim data = coreTemperatures(coreIndex)
            data.CurrentTemp = temperature

            ' Update min/max
            If data.MinTemp = 999 OrElse temperature < data.MinTemp Then
                data.MinTemp = temperature
            End If
            If temperature > data.MaxTemp Then
                data.MaxTemp = temperature
            End If

            coreTemperatures(coreIndex) = data
        End If
    End Sub

    Private Sub UpdateCPULoad()
        Try
            ' Update per-core load using performance counters
            For i As Integer = 0 To Math.Min(perfCountersCoreLoad.Count - 1, coreTemperatures.Count - 1)
                Try
                    ' Each counter samples over the interval since its previous NextValue call,
                    ' which is the previous tick or the priming call.
                    Dim loadPercent = perfCountersCoreLoad(i).NextValue()
                    If coreTemperatures.ContainsKey(i) Then
                        Dim data = coreTemperatures(i)
                        data.LoadPercent = loadPercent
                        coreTemperatures(i) = data
                    End If
                Catch ex As Exception
                    ' Ignore individual counter errors
                End Try
            Next

        Catch ex As Exception
            ' Ignore load update errors
        End Try
    End Sub

    ''' <summary>
    ''' A name with "core" and a "#" or digit, such as "cpu core #1". A core's distance to TjMax is
    ''' no temperature.
    ''' </summary>
    Private Function IsCoreTemperatureName(sensorNameLower As String) As Boolean
        Return sensorNameLower.Contains("core") AndAlso Not sensorNameLower.Contains("distance") AndAlso (sensorNameLower.Contains("#") OrElse Regex.IsMatch(sensorNameLower, "\d"))
    End Function

    ''' <summary>
    ''' Sensor names number the cores from 1, so the index is one less. Patterns are tried in order
    ''' and the first match wins, so "CPU Core #3" gives 2 from "#(\d+)" and "Core 2" gives 1.
    ''' Returns -1 when nothing matches, or when the digits overflow Integer.Parse. Callers skip
    ''' negative indexes.
    ''' </summary>
    Private Function ExtractCoreNumber(sensorName As String) As Integer
        ' Core number extraction for different sensor naming patterns
        Try
            Dim patterns() As String = {
                "#(\d+)",                    ' Core #1, Core #2
                "core\s*(\d+)",             ' Core 1, Core 2
                "cpu\s*core\s*(\d+)",       ' CPU Core 1, CPU Core 2
                "(\d+)(?=\s*$)",            ' Ends with number: "Core 1" -> extracts 1
                "core\s*#?\s*(\d+)"         ' Core # 1, Core#1, etc.
            }

            For Each pattern In patterns
                Dim found As Match = Regex.Match(sensorName, pattern, RegexOptions.IgnoreCase)
                If found.Success Then
                    ' Every pattern has a single capture group, so Groups(1) holds the digits. A
                    ' name such as "Core #0" gives -1, which callers drop.
                    Return Integer.Parse(found.Groups(1).Value) - 1
                End If
            Next
        Catch ex As Exception
            ' Ignore parsing errors
        End Try

        Return -1
    End Function

    Private Sub FileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' Clears the min/max history for every core and blanks the labels. Current values and cells
    ''' refresh on the next timer tick rather than here.
    ''' </summary>
    Private Sub RefreshMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        Try
            ' Trigger immediate hardware sensor update
            If cpuHardware IsNot Nothing Then
                cpuHardware.Update()
            End If

            ' Reset min/max values
            For i As Integer = 0 To coreTemperatures.Count - 1
                If coreTemperatures.ContainsKey(i) Then
                    Dim data = coreTemperatures(i)
                    ' Restores the same sentinels the grid setup uses, so min and max show N/A
                    ' until a new reading arrives.
                    data.MinTemp = 999.0
                    data.MaxTemp = 0.0
                    coreTemperatures(i) = data
                End If
            Next

            ' Reset total power display
            If lblTotalPower IsNot Nothing Then lblTotalPower.Text = "0.0W"
            If lblAvgTemp IsNot Nothing Then lblAvgTemp.Text = "0°C"

            ToolStripStatusLabel1.Text = "Sensors refreshed at " & DateTime.Now.ToString("HH:mm:ss")
        Catch ex As Exception
            MessageBox.Show("Error refreshing sensors: " & ex.Message, "Refresh Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub ShowHideMenuItem_Click(sender As Object, e As EventArgs) Handles ShowHideToolStripMenuItem.Click
        ' Toggles between Normal and Minimized, and the menu text names the action available next.
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Minimized
            ShowHideToolStripMenuItem.Text = "Show"
        Else
            Me.WindowState = FormWindowState.Normal
            Me.Show()
            Me.BringToFront()
            ShowHideToolStripMenuItem.Text = "Hide"
        End If
    End Sub

    Private Sub ExitMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing raises FormClosing, which stops the timer and closes the hardware monitor.
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' Show About dialog
        Using aboutDialog As New AboutBox()
            aboutDialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' The timer is stopped before the monitor closes, so no tick reads sensors from a
            ' closed Computer. Errors during shutdown are ignored.
            tmrUpdate.Stop()
            hardwareComputer?.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbCPUSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCPUSelect.SelectedIndexChanged
        ' Only the caption follows the selection; the readings always come from the single CPU
        ' found at load.
        grpTemperatureReadings.Text = "Processor #" & cmbCPUSelect.SelectedIndex.ToString() & ": Temperature Readings"
    End Sub
End Class

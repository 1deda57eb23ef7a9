''' <summary>
''' Sensor discovery and what each tick paints: the per-core grid, the summary and the VID label.
''' </summary>
Public Class SensorTests
    Inherits MainFormTest

    <SetUp>
    Public Sub WriteTree()
        ' Two cores give two grid rows, one for each core.
        tree.CpuInfo("AMD Ryzen 7 5800X 8-Core Processor", 2, 2)
    End Sub

    ''' <summary>
    ''' Each core's load as UpdateCPULoad last read it.
    ''' </summary>
    Private Function CoreLoads() As Double()
        ' The values are read late-bound, so only their LoadPercent member is relied on.
        Dim cores As IDictionary = PrivateField(form, "coreTemperatures")
        Return cores.Values.Cast(Of Object)().Select(Function(core) CDbl(core.LoadPercent)).ToArray()
    End Function

    <Test>
    Public Sub DiscoveryCountsSensors()
        tree.Sensor("temp2", "Core 0", 45000)
        tree.Sensor("temp3", "Core 1", 47000)
        tree.Sensor("power1", "Package", 30000000)
        form = OpenMainForm()
        ' The stub renames "Core 0" and "Core 1" to "CPU Core #1" and "CPU Core #2" and gives
        ' power1 the Power type. Load is 0 because the stub has no load sensors.
        Assert.AreEqual("Sensors Found - Temp: 2, Power: 1, Load: 0", form.ToolStripStatusLabel1.Text)
    End Sub

    <Test>
    Public Sub GridFollowsEachCore()
        tree.Sensor("temp2", "Core 0", 50000)
        ' This label already has the stub's form, while "Core 0" above becomes "CPU Core #1", so
        ' row 0 follows temp2 and row 1 follows temp3.
        tree.Sensor("temp3", "CPU Core #2", 70000)
        ' Neither a core's distance to TjMax nor the package temperature is a core's own reading.
        tree.Sensor("temp4", "CPU Core #1 Distance to TjMax", 30000)
        tree.Sensor("temp5", "CPU Package", 65000)
        form = OpenMainForm()
        ' After this first tick both rows hold 50 and 70. After the second tick, row 0 has a
        ' minimum of 40 and a maximum of 50, and row 1 has a minimum of 70 and a maximum of 85.
        Tick(form)
        tree.Sensor("temp2", "Core 0", 40000)
        tree.Sensor("temp3", "CPU Core #2", 85000)
        ' The grid shows the loads read on the tick before; a counter's negative reading is N/A.
        Dim load = CoreLoads()(1)
        Tick(form)

        Assert.AreEqual({"40°C", "40°C", "50°C"}, {Cell(form, 0, "ColCurrent"), Cell(form, 0, "ColMin"), Cell(form, 0, "ColMax")})
        Assert.AreEqual({"85°C", "70°C", "85°C"}, {Cell(form, 1, "ColCurrent"), Cell(form, 1, "ColMin"), Cell(form, 1, "ColMax")})
        Assert.AreEqual(Drawing.Color.LightGreen, form.dgvTemperatures.Rows(0).Cells("ColCurrent").Style.BackColor)
        ' The test expects 40°C to be coloured LightGreen and 85°C Red.
        Assert.AreEqual(Drawing.Color.Red, form.dgvTemperatures.Rows(1).Cells("ColCurrent").Style.BackColor)
        Assert.AreEqual("100°C", Cell(form, 0, "ColTjMax"))
        Assert.AreEqual(If(load >= 0, load.ToString("F0") & "%", "N/A"), Cell(form, 1, "ColLoad"))

        ' With no core reading left, the package temperature stands in for each core.
        tree.Sensor("temp2", "Core 0", Nothing)
        ' Deleting the input files makes each KernelSensor.Read set its reading to Nothing. Only
        ' the package reading of 65 is left.
        tree.Sensor("temp3", "CPU Core #2", Nothing)
        Tick(form)
        Assert.AreEqual({"65°C", "65°C"}, {Cell(form, 0, "ColCurrent"), Cell(form, 1, "ColCurrent")})
    End Sub

    <Test>
    Public Sub SummarySplitsPackagePowerOrEstimatesIt()
        tree.Sensor("temp2", "Core 0", 45000)
        tree.Sensor("temp3", "Core 1", 50000)
        tree.Sensor("power1", "Package", 40000000)
        form = OpenMainForm()
        ' 40000000 microwatts is 40 W. If the loads read on this tick are, say, 30 and 0, the
        ' weights are 30 and 1, so the next tick shows 38.7W and 1.3W.
        Tick(form)
        ' The next tick splits the package power by the loads read on this one.
        Dim weights = CoreLoads().Select(Function(load) Math.Max(load, 1)).ToArray()
        Tick(form)
        For core = 0 To 1
            Assert.AreEqual((40 * weights(core) / weights.Sum()).ToString("F1") & "W", Cell(form, core, "ColPower"))
        Next
        ' The tolerance allows for each core's share being rounded to one decimal.
        Assert.AreEqual(40.0, Watts(form.lblTotalPower), 0.1)
        ' The average is (45 + 50) / 2, which is 47.5.
        Assert.AreEqual("47.5°C", form.lblAvgTemp.Text)

        tree.Sensor("power1", "Package", Nothing)
        ' With no package reading, the total is estimated from the loads. An average of 20% gives
        ' 20 / 100 × 65 + 15, which is 28.0W, and no valid load gives 0.0W.
        Tick(form)
        Assert.AreEqual("N/A", Cell(form, 0, "ColPower"))
        Dim loads = CoreLoads().Where(Function(coreLoad) coreLoad >= 0)
        Assert.AreEqual(If(loads.Any(), loads.Average() / 100 * 65 + 15, 0).ToString("F1") & "W", form.lblTotalPower.Text)
    End Sub

    <Test>
    Public Sub VoltageShowsFromTheThirdTick()
        ' 1250 millivolts divided by the stub's divisor of 1000 gives 1.25 V.
        tree.Sensor("in0", "Vcore", 1250)
        form = OpenMainForm()
        ' The test expects N/A after two ticks and the voltage only from the third tick.
        Tick(form, 2)
        Assert.AreEqual("N/A", form.lblVIDValue.Text)
        Tick(form)
        Assert.AreEqual("1.2500V", form.lblVIDValue.Text)

        tree.Sensor("in0", "Vcore", Nothing)
        ' Three more ticks after the file is removed show that a missing reading turns the label
        ' back to N/A.
        Tick(form, 3)
        Assert.AreEqual("N/A", form.lblVIDValue.Text)
    End Sub

    <Test>
    Public Sub RefreshResetsMinAndMax()
        tree.Sensor("temp2", "Core 0", 60000)
        form = OpenMainForm()
        Tick(form)
        tree.Sensor("temp2", "Core 0", 40000)
        Tick(form)
        Assert.AreEqual({"40°C", "60°C"}, {Cell(form, 0, "ColMin"), Cell(form, 0, "ColMax")})

        ' The test expects Refresh to clear the summary and the per-core minimum and maximum at
        ' once, without waiting for a tick.
        form.RefreshToolStripMenuItem.PerformClick()
        Assert.AreEqual("0.0W", form.lblTotalPower.Text)
        Assert.AreEqual("0°C", form.lblAvgTemp.Text)
        StringAssert.IsMatch("^Sensors refreshed at \d\d:\d\d:\d\d$", form.ToolStripStatusLabel1.Text)

        tree.Sensor("temp2", "Core 0", 50000)
        ' After the reset, the first reading of 50 becomes both the minimum and the maximum.
        Tick(form)
        Assert.AreEqual({"50°C", "50°C"}, {Cell(form, 0, "ColMin"), Cell(form, 0, "ColMax")})
    End Sub
End Class

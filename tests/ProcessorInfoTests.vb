''' <summary>
''' The Processor Information box, from the Win32_Processor stand-in.
''' </summary>
Public Class ProcessorInfoTests
    Inherits MainFormTest

    <Test>
    Public Sub LoadShowsTheProcessor()
        ' Family 25, model 33 and stepping 0 give the stub's ProcessorId 0x20000 Or 0xF00 Or 0x10
        ' Or 0xA00000, which is 00A20F10.
        tree.CpuInfo("AMD Ryzen 7 5800X 8-Core Processor", 8, 16)
        form = OpenMainForm()
        Assert.AreEqual("AMD Ryzen 7 5800X 8-Core Processor", form.lblModelValue.Text)
        Assert.AreEqual("8 Core(s)", form.lblCores.Text)
        Assert.AreEqual("16 Thread(s)", form.lblThreads.Text)
        ' No cpuinfo_max_freq file is written, so MaxClockSpeed falls back to cpuinfo's "cpu MHz"
        ' of 3800.
        Assert.AreEqual("3800MHz (3.80GHz)", form.lblFrequencyValue.Text)
        ' Family 25 (0xF + 0xA), model 33 (0x21), stepping 0.
        Assert.AreEqual("00A20F10", form.lblCPUIDValue.Text)
        Assert.AreEqual("Unknown Socket", form.lblPlatformValue.Text)
        Assert.AreEqual("7nm", form.lblLithographyValue.Text)
        ' There are eight rows, one for each of the 8 cores and not for each of the 16 threads.
        Assert.AreEqual(8, form.dgvTemperatures.Rows.Count)
    End Sub

    <Test>
    Public Sub NoModelNameFallsBack()
        tree.CpuInfo(Nothing, 4, 4)
        form = OpenMainForm()
        Assert.AreEqual("Unknown CPU", form.lblModelValue.Text)
        ' Without a model name the cores label reads Unknown even though cpu cores is 4. The grid
        ' then has one row for each logical processor of the machine running the test.
        Assert.AreEqual("Unknown", form.lblCores.Text)
        Assert.AreEqual(Environment.ProcessorCount, form.dgvTemperatures.Rows.Count)
    End Sub

    <Test>
    Public Sub LithographyRules()
        ' The form is never shown, so Load does not run. The private GetLithography is reached
        ' through reflection.
        form = New MainForm()
        Dim getLithography = GetType(MainForm).GetMethod("GetLithography", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The cases include Intel 7th and 9th gen, which both map to 14nm, and an EPYC with no
        ' generation digits, which also maps to 14nm.
        Dim cases = New Dictionary(Of String, String) From {
            {"13th Gen Intel(R) Core(TM) i9-13900K", "10nm"},
            {"11th Gen Intel(R) Core(TM) i7-11700K", "14nm"},
            {"Intel Core i7 9th gen", "14nm"},
            {"Intel Core i7 7th gen", "14nm"},
            {"AMD Ryzen 9 7950X 16-Core Processor", "5nm"},
            {"AMD Ryzen 5 4600G with Radeon Graphics", "7nm"},
            {"AMD Ryzen 7 2700X Eight-Core Processor", "12nm"},
            {"AMD Ryzen 7 1700 Eight-Core Processor", "14nm"},
            {"AMD EPYC", "14nm"}}
        For Each example In cases
            Assert.AreEqual(example.Value, getLithography.Invoke(form, {example.Key}), example.Key)
        Next
    End Sub
End Class

Imports System.Diagnostics

''' <summary>
''' The start, the menus, the About dialog and the CPU dropdown.
''' </summary>
Public Class MainFormTests
    Inherits MainFormTest

    ''' <summary>
    ''' NUnit runs the base class's SetUp first, so tree already exists when this runs.
    ''' </summary>
    <SetUp>
    Public Sub WriteTree()
        ' Every block gets physical id 0, so the stub reports one processor: four cores and eight
        ' threads.
        tree.CpuInfo("AMD Ryzen 7 5800X 8-Core Processor", 4, 8)
        tree.Sensor("temp1", "Core 0", 45000)
    End Sub

    <Test>
    Public Sub ProgramStartsWithMainForm()
        ' The child process inherits HOST_ROOT from this one, so the real program reads the same
        ' tree as the in-process tests.
        Dim start As New ProcessStartInfo("mono", """" & GetType(MainForm).Assembly.Location & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using program = Process.Start(start)
            ' MainForm_Load lists the sensors on the console.
            Dim firstLine = program.StandardOutput.ReadLineAsync()
            ' This waits up to a minute for the first console line. The program is killed either
            ' way, because it does not exit by itself.
            Dim loaded = firstLine.Wait(60000)
            program.Kill()
            Assert.IsTrue(loaded, "the main form did not load")
            ' The name after the colon is the CPU's Name, which the stub takes from the first
            ' "model name" in cpuinfo.
            Assert.AreEqual("Available Sensors for: AMD Ryzen 7 5800X 8-Core Processor", firstLine.Result)
        End Using
    End Sub

    <Test>
    Public Sub LoadFillsGridAndCpuDropdown()
        form = OpenMainForm()
        ' Four rows follow the four cores in cpuinfo and are numbered from 0, although the stub's
        ' sensors count cores from 1.
        Assert.AreEqual({"Core #0", "Core #1", "Core #2", "Core #3"}, Enumerable.Range(0, form.dgvTemperatures.Rows.Count).Select(Function(row) Cell(form, row, "ColCoreName")))
        ' There is a single entry because all eight cpuinfo blocks share one physical id.
        Assert.AreEqual({"Processor #0"}, form.cmbCPUSelect.Items)
        Assert.AreEqual(0, form.cmbCPUSelect.SelectedIndex)
        Assert.AreEqual("Processor #0: Temperature Readings", form.grpTemperatureReadings.Text)
    End Sub

    <Test>
    Public Sub ShowHideMinimisesAndRestores()
        form = OpenMainForm()
        form.ShowHideToolStripMenuItem.PerformClick()
        ' Minimising goes through the window manager, so the test pumps messages until the new
        ' state shows instead of asserting straight away.
        WaitFor(Function() form.WindowState = FormWindowState.Minimized)
        Assert.AreEqual(FormWindowState.Minimized, form.WindowState)
        Assert.AreEqual("Show", form.ShowHideToolStripMenuItem.Text)
        form.ShowHideToolStripMenuItem.PerformClick()
        WaitFor(Function() form.WindowState = FormWindowState.Normal)
        Assert.AreEqual(FormWindowState.Normal, form.WindowState)
        Assert.AreEqual("Hide", form.ShowHideToolStripMenuItem.Text)
    End Sub

    <Test>
    Public Sub ExitClosesWindowTimerAndMonitor()
        form = OpenMainForm()
        form.tmrUpdate.Start()
        ' The monitor is taken before Exit, because the form is disposed afterwards. The
        ' late-bound .Hardware at 506 being empty shows that Close ran, since the stub's Close
        ' clears the list.
        Dim monitor = PrivateField(form, "hardwareComputer")
        form.ExitToolStripMenuItem.PerformClick()
        Assert.IsTrue(form.IsDisposed)
        Assert.IsFalse(form.tmrUpdate.Enabled)
        Assert.AreEqual(0, monitor.Hardware.Count)
    End Sub

    <Test>
    Public Sub AboutOpensAndOkCloses()
        form = OpenMainForm()
        Dim texts As String() = Nothing
        ' The test expects the About click at 523 to block while the dialog is open. This timer
        ' ticks inside that dialog's message loop, reads the labels and presses OK, so texts is
        ' filled before the asserts.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick,
            Sub()
                Dim about = Application.OpenForms.OfType(Of AboutBox)().FirstOrDefault()
                If about Is Nothing Then Return
                closer.Stop()
                texts = {about.Text, about.lblProductName.Text, about.lblVersion.Text, about.lblDescription.Text}
                about.btnOK.PerformClick()
            End Sub
        closer.Start()
        form.AboutToolStripMenuItem.PerformClick()
        closer.Dispose()

        ' "Version 2.0" is the assembly version cut to major.minor by ToString(2) in
        ' AboutBox_Load.
        Assert.AreEqual({"About ThermaSense", "ThermaSense", "Version 2.0", "Real-time per-core CPU temperature, power and clock monitor"}, texts)
        Assert.IsFalse(Application.OpenForms.OfType(Of AboutBox)().Any())
        Assert.IsTrue(form.Visible)
    End Sub
End Class

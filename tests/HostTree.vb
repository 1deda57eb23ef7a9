''' <summary>
''' A small Linux tree (/proc, /sys) that a test writes for the stand-ins to read, with HOST_ROOT
''' pointed at it, and the ways a test drives MainForm as the program does.
''' </summary>
Friend Class HostTree
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Environment.SetEnvironmentVariable("HOST_ROOT", Root)
    End Sub

    Public Sub Write(linuxPath As String, text As String)
        Dim file = Path.Combine(Root, linuxPath.TrimStart("/"c))
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
    End Sub

    ''' <summary>
    ''' One cpuinfo block for each logical processor. A model of Nothing leaves "model name" out.
    ''' </summary>
    Public Sub CpuInfo(model As String, cores As Integer, siblings As Integer)
        Dim text As New Text.StringBuilder()
        For processor = 0 To siblings - 1
            text.Append($"processor{vbTab}: {processor}{vbLf}cpu family{vbTab}: 25{vbLf}model{vbTab}{vbTab}: 33{vbLf}")
            If model IsNot Nothing Then text.Append($"model name{vbTab}: {model}{vbLf}")
            text.Append($"stepping{vbTab}: 0{vbLf}cpu MHz{vbTab}{vbTab}: 3800.000{vbLf}physical id{vbTab}: 0{vbLf}")
            text.Append($"siblings{vbTab}: {siblings}{vbLf}cpu cores{vbTab}: {cores}{vbLf}{vbLf}")
        Next
        Write("/proc/cpuinfo", text.ToString())
    End Sub

    ''' <summary>
    ''' A hwmon sensor such as temp2 with its label and its raw value (millidegrees, millivolts,
    ''' microwatts); a value of Nothing removes its reading.
    ''' </summary>
    Public Sub Sensor(name As String, label As String, value As Integer?)
        Dim stem = "/sys/class/hwmon/hwmon0/" & name
        Write(stem & "_label", label)
        If value.HasValue Then Write(stem & "_input", value.ToString()) Else File.Delete(Path.Combine(Root, stem.TrimStart("/"c) & "_input"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("HOST_ROOT", Nothing)
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
    End Sub
End Class

Friend Module Driver
    ''' <summary>
    ''' The main form as My.Application creates it, shown so that Load runs. Its timer is stopped:
    ''' the tests tick it themselves.
    ''' </summary>
    Public Function OpenMainForm() As MainForm
        Dim form = Global.ThermaSense.My.MyProject.Forms.MainForm
        form.Show()
        form.tmrUpdate.Stop()
        Return form
    End Function

    ''' <summary>
    ''' Ticks as the timer does, one interval apart, so that the load counters measure a second.
    ''' </summary>
    Public Sub Tick(form As MainForm, Optional times As Integer = 1)
        Dim onTick = GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance)
        For i = 1 To times
            Threading.Thread.Sleep(form.tmrUpdate.Interval)
            onTick.Invoke(form.tmrUpdate, {EventArgs.Empty})
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages until the window manager has done what was asked, or five seconds pass.
    ''' </summary>
    Public Sub WaitFor(done As Func(Of Boolean))
        Dim giveUp = DateTime.Now.AddSeconds(5)
        While Not done() AndAlso DateTime.Now < giveUp
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Function Cell(form As MainForm, row As Integer, column As String) As String
        Return form.dgvTemperatures.Rows(row).Cells(column).Value?.ToString()
    End Function

    Public Function PrivateField(form As MainForm, name As String) As Object
        Return GetType(MainForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Public Function Watts(label As Label) As Double
        Return Double.Parse(label.Text.TrimEnd("W"c))
    End Function

End Module

''' <summary>
''' Each test writes its own tree, and the main form it opens is closed after it.
''' </summary>
Public MustInherit Class MainFormTest
    Friend tree As HostTree
    Friend form As MainForm

    <SetUp>
    Public Sub NewTree()
        tree = New HostTree()
    End Sub

    <TearDown>
    Public Sub CloseAll()
        If form IsNot Nothing AndAlso Not form.IsDisposed Then
            form.Close()
            form.Dispose()
        End If
        tree.Dispose()
    End Sub
End Class

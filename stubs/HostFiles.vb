' Shared by the stand-ins in this folder: they read this machine's own Linux files (/proc, /sys)
' under the folder named by the environment variable HOST_ROOT, or under / where it is unset.
Friend Module HostFiles
    Public Function HostPath(linuxPath As String) As String
        Dim root = Environment.GetEnvironmentVariable("HOST_ROOT")
        Return Path.Combine(If(String.IsNullOrEmpty(root), "/", root), linuxPath.TrimStart("/"c))
    End Function

    ''' <summary>
    ''' The number a file holds, or Nothing when the file is gone, unreadable or holds no number.
    ''' </summary>
    Public Function ReadNumber(file As String) As Double?
        Dim number As Double
        Try
            If Double.TryParse(IO.File.ReadAllText(file).Trim(), Globalization.NumberStyles.Float,
                               Globalization.CultureInfo.InvariantCulture, number) Then Return number
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' /proc/cpuinfo as one block of "key: value" pairs for each logical processor.
    ''' </summary>
    Public Function ReadCpuInfo() As List(Of Dictionary(Of String, String))
        Dim blocks As New List(Of Dictionary(Of String, String))
        Dim file = HostPath("/proc/cpuinfo")
        If Not IO.File.Exists(file) Then Return blocks
        Dim block As Dictionary(Of String, String) = Nothing
        For Each line In IO.File.ReadAllLines(file)
            Dim colon = line.IndexOf(":"c)
            If colon < 0 Then
                block = Nothing
                Continue For
            End If
            If block Is Nothing Then
                block = New Dictionary(Of String, String)
                blocks.Add(block)
            End If
            Dim key = line.Substring(0, colon).Trim()
            If Not block.ContainsKey(key) Then block(key) = line.Substring(colon + 1).Trim()
        Next
        Return blocks
    End Function
End Module

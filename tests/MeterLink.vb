''' <summary>
''' The stand-in meter (stubs/MeterSim) on a pseudo terminal that socat links at a free
''' /dev/ttyUSB&lt;n&gt;: Dim m = MeterLink.Start(dftPath, address) ... m.Registers() ... m.Dispose().
''' A relative dftPath is taken from the test output folder (e.g. "Meter Data\Meter4__Default_file__.dft").
''' </summary>
Public Class MeterLink
    Implements IDisposable

    Public ReadOnly PortName As String
    Private ReadOnly Folder As String
    Private ReadOnly Socat As Process

    Private Sub New(ByVal portName As String, ByVal folder As String, ByVal socat As Process)
        Me.PortName = portName
        Me.Folder = folder
        Me.Socat = socat
    End Sub

    Public Shared Function Start(ByVal dftPath As String, Optional ByVal address As Integer = 247, Optional ByVal options As String = "") As MeterLink
        Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim root As String = baseDir
        Do Until IO.Directory.Exists(IO.Path.Combine(root, "stubs", "MeterSim"))
            root = IO.Path.GetDirectoryName(root.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Dim exe As String = IO.Path.Combine(root, "stubs", "MeterSim", "bin", "Debug", "net48", "MeterSim.exe")

        ' The default file is copied to a folder of its own: no spaces in the socat command line.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "meterlink-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim dft As String = IO.Path.Combine(folder, "meter.dft")
        IO.File.Copy(IO.Path.Combine(baseDir, dftPath.Replace("\"c, IO.Path.DirectorySeparatorChar)), dft)
        Dim dump As String = IO.Path.Combine(folder, "registers.txt")

        Dim rnd As New Random()
        Dim port As String
        Do
            port = "/dev/ttyUSB" & rnd.Next(100, 1000)
        Loop While IO.File.Exists(port)

        Dim info As New ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0} ""EXEC:mono {1} {2} --addr {3} --dump {4}{5}""", port, exe, dft, address, dump, If(options = "", "", " " & options)))
        info.UseShellExecute = False
        info.RedirectStandardError = True
        Dim p As Process = Process.Start(info)
        p.BeginErrorReadLine()
        Dim link As New MeterLink(port, folder, p)
        Dim until As DateTime = DateTime.Now.AddSeconds(20)
        Do Until IO.File.Exists(dump) AndAlso IO.File.Exists(port)
            If DateTime.Now > until OrElse p.HasExited Then
                link.Dispose()
                Throw New InvalidOperationException("the stand-in meter did not start on " & port)
            End If
            Threading.Thread.Sleep(50)
        Loop
        Return link
    End Function

    ''' <summary>The stand-in's registers as its dump file holds them now.</summary>
    Public Function Registers() As Dictionary(Of Integer, Integer)
        Dim result As New Dictionary(Of Integer, Integer)
        For Each line As String In IO.File.ReadAllLines(IO.Path.Combine(Folder, "registers.txt"))
            Dim parts() As String = line.Split("="c)
            If parts.Length = 2 Then result(CInt(parts(0))) = CInt(parts(1))
        Next
        Return result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' SIGTERM lets socat remove the link and end the stand-in.
        If Not Socat.HasExited Then
            Process.Start("kill", Socat.Id.ToString()).WaitForExit()
            Socat.WaitForExit(5000)
        End If
        Try
            IO.Directory.Delete(Folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub

End Class

''' <summary>What the job tests share: waiting as a user waits, and raising a control's event.</summary>
Public Module TestSupport

    Public Function pump_until(ByVal done As Func(Of Boolean), ByVal seconds As Double) As Boolean
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until done() OrElse DateTime.Now > until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function

    Public Sub raise(ByVal target As Control, ByVal handler As String)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

End Module

Imports System.Diagnostics

''' <summary>
''' One instrument stand-in behind socat on a pty linked in a temporary folder. PortName opens
''' with System.IO.Ports.SerialPort (LD_PRELOAD holding the built ptyhelper.so); named GPIB0_n, with
''' SM_GPIB_DIR set to Folder, it is the NI-488.2 stand-in's device at address n. Dispose stops it.
''' </summary>
Public Class InstrumentPort
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly PortName As String
    Private ReadOnly m_Socat As Process

    Public Sub New(Optional ByVal model As String = "SM7110", Optional ByVal ohm As String = "1E+9", _
                   Optional ByVal linkName As String = "port")
        Dim exe As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(InstrumentPort).Assembly.Location), _
                                                          "../../../../stubs/Instrument/bin/Debug/net48/SMInstrument.exe"))
        Directory.CreateDirectory(Folder)
        PortName = Path.Combine(Folder, linkName)
        m_Socat = Process.Start(New ProcessStartInfo("socat", _
            String.Format("pty,link={0},raw,echo=0 ""EXEC:mono {1} {2} {3}""", PortName, exe, model, ohm)) With {.UseShellExecute = False})
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists(PortName)
            If sw.ElapsedMilliseconds > 10000 Then Throw New TimeoutException("No pty at " & PortName)
            Threading.Thread.Sleep(50)
        Loop
        ' Waits until the stand-in answers, so that on a loaded machine the program's first query
        ' does not time out while mono is still starting it.
        Using probe As New IO.Ports.SerialPort(PortName)
            probe.ReadTimeout = 30000
            probe.Open()
            probe.Write("*OPC?" & vbCrLf)
            probe.ReadLine()
        End Using
    End Sub

    ''' <summary>
    ''' socat ends the stand-in when it is told to end.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", m_Socat.Id.ToString()).WaitForExit()
        m_Socat.WaitForExit()
        Directory.Delete(Folder, True)
    End Sub

End Class

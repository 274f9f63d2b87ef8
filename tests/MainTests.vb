<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MainTests

    Public Sub New()
        ' Each test sets the English default language first, so resource texts and formats match
        ' what the assertions expect.
        Variable.defaultlang = "en-US"
    End Sub

    <Fact>
    Public Sub MainWindowListsPortsFromWmiAndUpdateScansAgain()
        Dim devices As String = Path.GetTempFileName()
        ' Writes one tab-separated device line to a temporary file: device ID, a name ending in
        ' its COM port, class GUID, manufacturer and service. SM_WMI_DEVICES makes the port
        ' listing read this file.
        File.WriteAllText(devices, "USB\VID_108F&PID_0001\1" & vbTab & "BRILAVEL USB Serial Port (COM7)" & vbTab & _
                          "{4D36E978-E325-11CE-BFC1-08002BE10318}" & vbTab & "BRILAVEL E.E. CORPORATION" & vbTab & "BrilavelUsbCdc" & vbLf)
        Environment.SetEnvironmentVariable("SM_WMI_DEVICES", devices)
        Using f As New Form_Main()
            f.Show()
            ' The RS-232C list must hold the system's serial port names, sorted in ordinal order.
            Dim ports = IO.Ports.SerialPort.GetPortNames().OrderBy(Function(p) p).ToList()
            Assert.Equal(ports, f.Cbx_RS_port.Items.Cast(Of String)().ToList())
            Assert.Equal("BRILAVEL USB Serial Port (COM7)", f.Cbx_USB_port.Text)
            Assert.True(f.Rbtn_USB.Enabled)
            Assert.Equal(31, f.Cbx_GPIB_address.Items.Count)
            Assert.Equal("1", f.Cbx_GPIB_address.Text)
            Assert.Equal("9600", f.Cbx_RS_speed.Text)

            ' The file is deleted before Update is pressed, so an empty USB list and a disabled
            ' USB button show that the rescan read the source again.
            File.Delete(devices)
            f.Btn_update.PerformClick()
            Assert.Equal(0, f.Cbx_USB_port.Items.Count)
            Assert.False(f.Rbtn_USB.Enabled)
        End Using
        ' Clears the variable so that later tests do not read the deleted file.
        Environment.SetEnvironmentVariable("SM_WMI_DEVICES", Nothing)
    End Sub

    <Fact>
    Public Sub SendAndReceiveData_EndsAtEachTerminatorModeAndTimesOut()
        Using inst As New InstrumentPort()
            Assert.True(SerialPort_Open(inst.PortName, 9600))
            Try
                Forms.Form_Main.Rbtn_RS.Checked = True
                Dim reply As String = ""
                ' Each terminator mode (0, 1, 2) must end the reply, with no carriage return left
                ' in the text.
                For Each mode In {0, 1, 2}
                    Variable.terminator = mode
                    Assert.True(Forms.Form_Main.SendAndReceiveData("*IDN?", reply, 5000, False))
                    Assert.StartsWith("BRILAVEL,SM7110,", reply)
                    Assert.DoesNotContain(vbCr, reply)
                Next
                ' A command that gets no reply must fail after about its 300 ms timeout. The 3000
                ' ms bound leaves room for a slow machine.
                Dim sw As Stopwatch = Stopwatch.StartNew()
                Assert.False(Forms.Form_Main.SendAndReceiveData(":VOLT 100", reply, 300, False))
                Assert.InRange(sw.ElapsedMilliseconds, 300, 3000)
            Finally
                SerialPort_Close()
                ' The Finally block puts the terminator mode back to 0, so later tests run with
                ' the default even after a failure.
                Variable.terminator = 0
            End Try
        End Using
    End Sub

End Class

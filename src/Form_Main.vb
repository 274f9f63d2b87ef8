' Lets the user choose how to reach the instrument (RS-232C, GPIB or USB serial), opens that port,
' checks that no measurement is running, and then hands control to the measurement form as a modal
' dialog. On load it applies the language setting and fills the port lists. The send, receive and
' close methods read the radio buttons again on every call, so the interface that was checked when
' the port opened must stay checked until PortClose. The shared values aplilang, flag_Connection
' and check_if are set here, and the reply loop reads Variable.terminator to find the end of a
' line.
Imports System.IO
Public Class Form_Main

    ''' <summary>
    ''' The language is set before the port lists are built, so resource text shown later follows
    ''' the chosen culture.
    ''' </summary>
    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set form icon
        Me.Icon = My.Resources.SM

        LanguageSet()
        Me.Refresh()
        Me.Gbx_Interface.Refresh()

        ' Initialization of communication interface
        InitInterface()

    End Sub

    Private Sub LanguageSet()
        ' Load App language setting
        If My.Settings.Language = "AUTO" Then
            aplilang = defaultlang
        Else
            aplilang = My.Settings.Language
        End If
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(aplilang)
        ' The UI culture copies the culture, so formatting and My.Resources lookups use the same
        ' language.
        System.Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture
    End Sub


#Region "Function for Starting Application"
    ''' <summary>
    ''' The form is shown only when both the port open and Meas_Check succeed. PortClose runs in
    ''' every case, including after a failed open.
    ''' </summary>
    Private Sub StartApp()
        Dim ret As Boolean

        ' StartApp sets this True; Btn_Skip_Click sets it False before showing the same
        ' measurement form.
        flag_Connection = True
        ' Measurement port open
        ret = PortOpen()
        If ret Then

            ret = Meas_Check()
            If ret Then
                Me.Visible = False
                Form_MEAS.ShowDialog()
                ' Disposing the default instance means the next ShowDialog gets a fresh Form_MEAS.
                Form_MEAS.Dispose()
                Me.Visible = True
            End If

        Else
            InterfaceNG()
        End If
        ' PortClose
        ret = PortClose()

    End Sub

    ' Measurement stop confirmation (Inquiry "Stat")
    Public Function Meas_Check() As Boolean
        Dim ret As Boolean
        Dim StateNow As String = ""
        Dim result As Integer

        ' The result is True when the state reply is "0". Any other reply opens a Yes/No prompt:
        ' Yes stops the measurement through Form_MEAS.ExecStop and returns True, and No returns
        ' False.
        Meas_Check = False

        ' Only the text in StateNow decides the outcome. Any text other than "0" leads to the
        ' prompt.
        ret = GetSTATE(StateNow)

        Select Case StateNow
            Case "0"
                Meas_Check = True

            Case Else
                result = MsgBox(My.Resources.Measuring + vbCrLf + My.Resources.Stop_Meas, vbYesNo)

                Select Case result
                    Case vbYes
                        Form_MEAS.ExecStop()
                        Meas_Check = True

                    Case vbNo
                        Meas_Check = False

                End Select
        End Select

    End Function

    ''' <summary>
    ''' Puts ":STAT?" in a one-element command list for Form_MEAS.GetParameter and returns its
    ''' success flag. The reply comes back through val.
    ''' </summary>
    Public Function GetSTATE(ByRef val As String) As Boolean
        Dim ret As Boolean
        Dim cmdlist(0) As String

        cmdlist(0) = ":STAT?"

        ret = Form_MEAS.GetParameter(cmdlist, val)
        GetSTATE = ret
    End Function

    ''' <summary>
    ''' Shows one message that combines the general connection hints with the hints for each
    ''' interface.
    ''' </summary>
    Private Sub InterfaceNG()

        MsgBox(My.Resources.ConnectErr1 + vbCrLf + _
               My.Resources.ConnectErr2 + vbCrLf + _
               My.Resources.ConnectErr3 + vbCrLf + _
               My.Resources.ConnectErrRs + vbCrLf + _
               My.Resources.ConnectErrGPIB + vbCrLf + _
               My.Resources.ConnectErrUSB + vbCrLf + _
               My.Resources.ConnectErrDataOut)

    End Sub

#End Region

#Region "Function for Determination Interface"
    ''' <summary>
    ''' InitSerialPort fills both the RS-232C list and the USB list. InitGPIB only presets the
    ''' address.
    ''' </summary>
    Private Sub InitInterface()

        ' init RS
        Call InitSerialPort()

        ' init GPIB
        Call InitGPIB()

    End Sub

    ' port open
    Private Function PortOpen() As Boolean
        Dim ret As Boolean
        Dim orgcursor As Cursor

        ' If no radio button is checked, ret stays False and the method returns False.
        PortOpen = False

        orgcursor = Cursor
        Cursor = Cursors.WaitCursor

        ' Port Open
        If Rbtn_RS.Checked Then
            ' RS-232C
            ret = RS_Open()
            check_if = _IF.RS232C

        ElseIf Rbtn_GPIB.Checked Then
            ' GPIB
            ret = GPIB_Open()
            check_if = _IF.GPIB

        ElseIf Rbtn_USB.Checked Then
            ' USB Serial
            ret = USB_Open()
            check_if = _IF.USB
        End If

        ' Check terminator
        If ret Then
            ' The terminator is checked only after the port opened. A failed check makes the whole
            ' open fail, and StartApp still calls PortClose.
            ret = Form_MEAS.CheckTerminator()
        End If

        ' The cursor is restored on both the success path and the failure path.
        Cursor = orgcursor
        PortOpen = ret
    End Function

    ' Port Close
    Private Function PortClose() As Boolean
        Dim ret As Boolean

        PortClose = False
        ' Port Close
        If Rbtn_RS.Checked Then
            ' RS-232C
            ret = RS_Close()

        ElseIf Rbtn_GPIB.Checked Then
            ' GPIB
            ret = GPIB_Close()

        ElseIf Rbtn_USB.Checked Then
            ' USB Serial
            ret = USB_Close()

        End If

        PortClose = ret
    End Function

    ' Send Data
    Public Function SendData(ByVal snddata As String) As Boolean
        Dim ret As Boolean

        SendData = False

        ' Add Delimiter End of Line <CR><LF>
        snddata = snddata + vbCrLf

        ' Send by selected interface
        If Rbtn_RS.Checked Then
            ' RS-232C
            ret = SerialPort_SendData(snddata)

        ElseIf Rbtn_GPIB.Checked Then
            ' GPIB
            ret = GPIB_SendData(snddata)

        ElseIf Rbtn_USB.Checked Then
            ' USB Serial
            ret = SerialPort_SendData(snddata)

        End If
        SendData = ret
    End Function

    ' Receive Data
    Public Function ReceiveData(ByRef rcvdata As String) As Boolean
        Dim ret As Boolean

        ReceiveData = False

        If Rbtn_RS.Checked Then
            ' RS-232C
            ret = SerialPort_ReceiveData(rcvdata)

        ElseIf Rbtn_GPIB.Checked Then
            ' GPIB
            ret = GPIB_ReceiveData(rcvdata)

        ElseIf Rbtn_USB.Checked Then
            ' USB Serial
            ret = SerialPort_ReceiveData(rcvdata)

        End If
        ReceiveData = ret
    End Function

    ' Receive Data
    Public Function ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean
        Dim ret As Boolean

        ReceiveData = False

        If Rbtn_RS.Checked Then
            ' RS-232C
            ret = SerialPort_ReceiveData(RecvData, RecvLength)

        ElseIf Rbtn_GPIB.Checked Then
            ' GPIB
            ret = GPIB_ReceiveData(RecvData, RecvLength)

        ElseIf Rbtn_USB.Checked Then
            ' USB Serial
            ret = SerialPort_ReceiveData(RecvData, RecvLength)

        End If
        ReceiveData = ret
    End Function

    ' Send Receive Data
    Public Function SendAndReceiveData(ByVal snddata As String, ByRef rcvdata As String, ByVal timeout As Long, ByVal ShowTimeoutError As Boolean) As Boolean
        Dim ret As Boolean
        ' This stays -1 until the terminator chosen by Variable.terminator is found in the joined
        ' reply.
        Dim delmt As Integer = -1
        Dim tmpdata As String
        Dim sw As Stopwatch = New Stopwatch()
        ' These are the CR and LF characters, used when the terminator is neither LF nor CRLF.
        Dim delml As Char() = {vbCr(0), vbLf(0)}

        SendAndReceiveData = False

        ' Send Command
        ret = SendData(snddata)

        ' Receive Data
        If ret Then
            ' Clear Receive Data
            rcvdata = ""
            ' Timeout counter start
            sw.Start()

            ' Polls until a line end arrives or the timeout passes. Example with CRLF: chunks
            ' "1.23" and "4" & vbCrLf join into "1.234" & vbCrLf, IndexOf finds 5, and stripping
            ' leaves "1.234". Every CR and LF is removed, not only the last pair. With LF as the
            ' terminator, a lone CR does not end the read but is still stripped.
            Do
                tmpdata = ""
                ret = ReceiveData(tmpdata)
                If (ret And tmpdata <> "") Then
                    ' Add Receive Data
                    rcvdata = rcvdata + tmpdata
                    'Check End Of Line
                    Select Case Variable.terminator

                        Case _TERM.LF
                            delmt = rcvdata.IndexOf(vbLf)
                        Case _TERM.CRLF
                            delmt = rcvdata.IndexOf(vbCrLf)
                        Case Else
                            delmt = rcvdata.IndexOfAny(delml)
                    End Select
                    If delmt >= 0 Then
                        ' Delete End Of Line data
                        rcvdata = rcvdata.Replace(vbCr, "")
                        rcvdata = rcvdata.Replace(vbLf, "")
                        Exit Do
                    End If
                End If

                'If timeout value is 999999999, the timeout check is disabled.
                If ((timeout <> TimeoutForever) AndAlso (sw.ElapsedMilliseconds >= timeout)) Then
                    If (ShowTimeoutError = True) Then
                        MsgBox(My.Resources.Timeout)
                    End If
                    ret = False
                    Exit Do
                Else
                    ' Keep the UI responsive while waiting
                    System.Windows.Forms.Application.DoEvents()

                End If
            Loop

            ' Timeout Counter End
            sw.Stop()
        End If

        ' Returns False when the send fails (rcvdata is then left as it was) or when the timeout
        ' is reached.
        SendAndReceiveData = ret

    End Function

#End Region


#Region "Function for RS-232C"
    Private Function RS_Open() As Boolean
        Dim tmpport As String
        Dim tmpspeed As Integer

        tmpport = Cbx_RS_port.Text
        ' The baud rate comes from the speed combo text, converted by StringToInteger.
        tmpspeed = StringToInteger(Cbx_RS_speed.Text)

        RS_Open = SerialPort_Open(tmpport, tmpspeed)

    End Function

    Private Function RS_Close() As Boolean

        RS_Close = SerialPort_Close()

    End Function
#End Region

#Region "Function for GPIB"
    Private Sub InitGPIB()
        ' Index 1 is the second address in the list, so the list needs at least two entries.
        Cbx_GPIB_address.SelectedIndex = 1
    End Sub

    Private Function GPIB_Open() As Boolean

        GPIB_Open = GPIBPort_Open(Cbx_GPIB_address.Text)

    End Function

    Private Function GPIB_Close() As Boolean

        GPIB_Close = GPIBPort_Close()

    End Function

    Private Function GPIB_SendData(ByVal snddata As String) As Boolean

        GPIB_SendData = GPIBPort_SendData(snddata)

    End Function

    Private Function GPIB_ReceiveData(ByRef rcvdata As String) As Boolean

        GPIB_ReceiveData = GPIBPort_ReceiveData(rcvdata)

    End Function

    Private Function GPIB_ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean

        GPIB_ReceiveData = GPIBPort_ReceiveData(RecvData, RecvLength)

    End Function

#End Region

#Region "Function for USB Interface"

    Private Function USB_Open() As Boolean
        Dim tmpport As String
        Dim tmpspeed As Integer
        Dim startpt As Integer
        Dim Endpt As Integer

        USB_Open = True

        ' The entries look like "name (COM5)". startpt is the first "(COM" and Endpt is the last
        ' ")". With "Dev (COM5)", startpt is 4, Endpt is 9, and Substring(5, 4) gives "COM5".
        startpt = Cbx_USB_port.Text.IndexOf("(COM")
        Endpt = Cbx_USB_port.Text.LastIndexOf(")")
        ' An empty list returns False before any text is parsed.
        If (Cbx_USB_port.Items.Count = 0) Then
            USB_Open = False

        Else
            tmpport = Cbx_USB_port.Text.Substring(startpt + 1, Endpt - startpt - 1)
            ' The USB port always opens at 9600 baud. Only RS-232C takes its speed from the combo
            ' box.
            tmpspeed = 9600
            USB_Open = SerialPort_Open(tmpport, tmpspeed)
        End If

    End Function

    Private Function USB_Close() As Boolean

        USB_Close = SerialPort_Close()

    End Function
#End Region

#Region " SerialPort Common Function "

    Private Sub InitSerialPort()
        ' ports is filled keyed by port name, and usbports holds display names as values. The
        ' lists show the keys and the values respectively.
        Dim ports As New Dictionary(Of String, String)
        Dim usbports As New Dictionary(Of String, String)
        Dim sortedports As List(Of KeyValuePair(Of String, String))
        Dim sortedusbports As List(Of KeyValuePair(Of String, String))
        Dim cnt As Integer
        Dim findhioki As Boolean

        cnt = 0
        findhioki = False

        ' Init Combo Box
        Cbx_RS_port.Items.Clear()
        Cbx_USB_port.Items.Clear()

        ' Enum Serialport
        EnumSerialPorts(ports)

        ' Enum USBport
        EnumUSBDevicesVendor(usbports)

        ' Sort COM port No.
        sortedports = ports.OrderBy(Function(_x_) _x_.Key).ToList()

        ' Sort COM port Name
        sortedusbports = usbports.OrderBy(Function(_x_) _x_.Value).ToList()

        ' An interface with no ports has its radio button and combo boxes disabled, so StartApp
        ' cannot open it.
        If sortedports.Count = 0 Then
            Rbtn_RS.Enabled = False
            Cbx_RS_port.Enabled = False
            Cbx_RS_speed.Enabled = False
        Else
            For Each kvp In sortedports
                Cbx_RS_port.Items.Add(kvp.Key)
            Next

            Rbtn_RS.Enabled = True
            Cbx_RS_port.Enabled = True
            Cbx_RS_speed.Enabled = True

            ' Set Defalt Value
            Cbx_RS_port.SelectedIndex = 0
            ' Index 1 picks the second entry of the speed list as the default.
            Cbx_RS_speed.SelectedIndex = 1
        End If

        ' Set USB Combo Box
        If sortedusbports.Count = 0 Then
            Rbtn_USB.Enabled = False
            Cbx_USB_port.Enabled = False
        Else
            For Each kvp In sortedusbports
                Cbx_USB_port.Items.Add(kvp.Value)
                ' Search the vendor's own device
                If (kvp.Value.IndexOf("BRILAVEL") >= 0) Then
                    ' Set Defalt Value
                    Cbx_USB_port.SelectedIndex = cnt
                    findhioki = True
                End If
                cnt = cnt + 1
            Next

            Rbtn_USB.Enabled = True
            Cbx_USB_port.Enabled = True

            If (findhioki = False) Then
                ' Set Defalt Value
                Cbx_USB_port.SelectedIndex = 0
            End If
        End If

    End Sub

#End Region


#Region " Toolstrip button function "

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolStripMenuItem.Click
        ' LanguageSet runs again afterwards, so a changed Language setting takes effect without a
        ' restart.
        Form_Option.ShowDialog()
        Form_Option.Dispose()
        LanguageSet()
        Me.Refresh()
    End Sub

    Private Sub VersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionToolStripMenuItem.Click
        Form_Version.ShowDialog()
        Form_Version.Dispose()
    End Sub

    Private Sub Btn_LCR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_LCR.Click
        StartApp()
    End Sub

    ''' <summary>
    ''' Rebuilds the port lists under a wait cursor, for devices attached after startup.
    ''' </summary>
    Private Sub Btn_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_update.Click

        Dim org As Cursor

        org = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        InitInterface()

        Me.Cursor = org

    End Sub

    Private Sub Btn_LCR_meascancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_meascancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Skip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Skip.Click
        ' No port is opened or closed on this path. The measurement form is shown with
        ' flag_Connection False.
        flag_Connection = False
        Me.Visible = False
        Form_MEAS.ShowDialog()
        Form_MEAS.Dispose()
        Me.Visible = True
    End Sub

    Private Sub PDFManualToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PDFManualToolStripMenuItem.Click
        Dim tmpFilePath As String = ""
        Dim tmpExecutePath As String = Path.GetDirectoryName(Application.ExecutablePath)

        ' Display the file in its associated application. 
        If aplilang = "ja-JP" Then
            tmpFilePath = tmpExecutePath + "\Resource\SM_Sample_Application_Manual_JA.pdf"
        ElseIf aplilang = "en-US" Then
            tmpFilePath = tmpExecutePath + "\Resource\SM_Sample_Application_Manual_EN.pdf"
        Else
            tmpFilePath = tmpExecutePath + "\Resource\SM_Sample_Application_Manual_EN.pdf"
        End If

        'Check file Is exists or Not 
        If File.Exists(tmpFilePath) Then
            ' Starting the PDF path opens it in the application associated with .pdf files.
            System.Diagnostics.Process.Start(tmpFilePath)
        Else
            MessageBox.Show(My.Resources.MsgPdfManualExistError)
        End If
    End Sub

#End Region


End Class

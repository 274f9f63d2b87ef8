' Wraps one shared System.IO.Ports.SerialPort: SerialPort_Open creates and opens it, the send and
' receive functions use it, and SerialPort_Close closes it. Each function reports success as a
' Boolean, and errors from opening, sending, receiving and closing are shown in a message box. The
' other functions must be called only after a successful open.
Imports System.IO.Ports

Module SerialPort
    Public serial_port As System.IO.Ports.SerialPort


    ''' <summary>
    ''' Creates a new port object on every call; errors while setting properties, such as an invalid
    ''' name or baud rate, return False without a message. RTS is raised, writes time out after 1000
    ''' ms, and the receive buffer holds 65536 bytes.
    ''' </summary>
    Public Function SerialPort_Open(ByRef port As String, ByVal speed As Integer) As Boolean
        Dim returnval As Boolean = False

        serial_port = New System.IO.Ports.SerialPort

        Try
            serial_port.PortName = port
            serial_port.BaudRate = speed
            serial_port.RtsEnable = True
            serial_port.WriteTimeout = 1000
            serial_port.ReadBufferSize = 65536

        Catch ex As Exception
            Return False
        End Try

        Try
            serial_port.Open()
            ' Both buffers are emptied right after opening, so bytes left from earlier traffic are
            ' not read as a reply.
            serial_port.DiscardOutBuffer()
            serial_port.DiscardInBuffer()
            returnval = True
        Catch ex As Exception
            MsgBox(ex.Message)
            returnval = False
        End Try

        Return returnval
    End Function

    Public Function SerialPort_Close() As Boolean
        Dim returnval As Boolean = False
        Try
            serial_port.Close()
            returnval = True
        Catch ex As Exception
            MsgBox(ex.Message)
            returnval = False
        End Try

        Return returnval
    End Function

    Public Function SerialPort_SendData(ByVal snddata As String) As Boolean
        Dim returnval As Boolean = False

        Try
            serial_port.Write(snddata)
            returnval = True
        Catch ex As Exception
            MsgBox(ex.Message)
            returnval = False
        End Try

        Return returnval
    End Function

    Public Function SerialPort_ReceiveData(ByRef rcvdata As String) As Boolean
        Dim returnval As Boolean = False

        Try
            ' Cleared first, so a True result with an empty string means nothing had arrived.
            rcvdata = ""

            ' Returns immediately with whatever has been buffered, which may be empty or only part
            ' of a reply. Mono's ReadExisting waits for data when nothing is buffered, so it is
            ' called only when something is.
            If serial_port.BytesToRead > 0 Then
                rcvdata = serial_port.ReadExisting()
            End If
            returnval = True

        Catch ex As Exception
            MsgBox(ex.Message)
            returnval = False
        End Try

        Return returnval
    End Function

    ''' <summary>
    ''' Fills RecvData from index 0 until exactly RecvLength bytes have arrived, looping because
    ''' Read may return fewer than requested; RecvData must hold at least RecvLength bytes. No
    ''' ReadTimeout is set in this module, so each Read waits until data comes in.
    ''' </summary>
    Public Function SerialPort_ReceiveData(ByRef RecvData As Byte(), ByVal RecvLength As Integer) As Boolean
        Dim mRecvLen As Integer = RecvLength
        Dim mIndex As Integer = 0
        Dim mReadLen As Integer
        Dim returnval As Boolean = True

        Try
            Do
                mReadLen = serial_port.Read(RecvData, mIndex, mRecvLen)
                mIndex = mIndex + mReadLen
                mRecvLen = mRecvLen - mReadLen
            Loop While mIndex <> RecvLength

        Catch ex As Exception
            MsgBox(ex.Message)
            returnval = False
        End Try

        Return (returnval)
    End Function

End Module

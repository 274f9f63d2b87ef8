' Stand-in for NI-488.2's Device: the device at primary address N of board B is the serial line
' (a pty that socat gives an instrument stand-in) named GPIB<B>_<N> in the folder that the
' environment variable SM_GPIB_DIR names, or in the working directory. With no such file the bus
' has nobody at that address: writes fail with "no listeners", reads time out.
Namespace NationalInstruments.NI4882

    Public Class Device
        Implements IDisposable

        ' Status bits as NI-488.2 reports them.
        Private Const ERR As Integer = &H8000
        Private Const TIMO As Integer = &H4000
        Private Const [END] As Integer = &H2000
        Private Const CMPL As Integer = &H100

        ' A read waits this long for a line, as the bus time-out does.
        Private Const READ_TIMEOUT_MS As Integer = 500

        Private ReadOnly m_Port As System.IO.Ports.SerialPort
        Private m_Status As Integer = 0
        Private m_LastCount As Integer = 0

        Public Sub New(ByVal boardNumber As Integer, ByVal primaryAddress As Byte, ByVal secondaryAddress As Byte)
            Dim folder As String = Environment.GetEnvironmentVariable("SM_GPIB_DIR")
            Dim file As String = IO.Path.Combine(If(folder = "", ".", folder), "GPIB" & boardNumber & "_" & primaryAddress)
            If IO.File.Exists(file) Then
                m_Port = New System.IO.Ports.SerialPort(IO.Path.GetFullPath(file))
                m_Port.NewLine = vbLf
                m_Port.ReadTimeout = READ_TIMEOUT_MS
                m_Port.Open()
                m_Port.DiscardInBuffer()
            End If
        End Sub

        Public ReadOnly Property LastCount As Integer
            Get
                Return m_LastCount
            End Get
        End Property

        Public Function GetCurrentStatus() As Integer
            Return m_Status
        End Function

        Public Sub Write(ByVal data As String)
            If m_Port Is Nothing Then
                m_Status = ERR
                Throw New InvalidOperationException("GPIB error: no listeners on the bus.")
            End If
            m_Port.Write(data)
            m_LastCount = data.Length
            m_Status = CMPL
        End Sub

        ''' <summary>
        ''' One line, its LF kept. With none within the time-out it throws, the status holding TIMO
        ''' and CMPL, so the caller may read again.
        ''' </summary>
        Public Function ReadString() As String
            Dim line As String
            Try
                If m_Port Is Nothing Then Throw New TimeoutException()
                line = m_Port.ReadLine() & vbLf
            Catch ex As TimeoutException
                m_Status = ERR Or TIMO Or CMPL
                Throw New InvalidOperationException("GPIB error: timeout.", ex)
            End Try
            m_LastCount = line.Length
            m_Status = [END] Or CMPL
            Return line
        End Function

        ''' <summary>
        ''' Up to count bytes; LastCount says how many came.
        ''' </summary>
        Public Function ReadByteArray(ByVal count As Integer) As Byte()
            Dim data(count - 1) As Byte
            Try
                If m_Port Is Nothing Then Throw New TimeoutException()
                m_LastCount = m_Port.Read(data, 0, count)
            Catch ex As TimeoutException
                m_LastCount = 0
                m_Status = ERR Or TIMO Or CMPL
                Throw New InvalidOperationException("GPIB error: timeout.", ex)
            End Try
            m_Status = CMPL
            Return data
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_Port IsNot Nothing Then m_Port.Close()
        End Sub

    End Class

End Namespace

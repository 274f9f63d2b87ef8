' Drives one GPIB instrument through the NI-488.2 Device held in the shared GpibDevice field.
' GPIBPort_Open must run first to create it; the send and receive functions use it, and
' GPIBPort_Close disposes it. Each function returns a Boolean and shows the exception message in a
' box rather than throwing.
Imports NationalInstruments.NI4882

Module GPIB

    Public GpibDevice As NationalInstruments.NI4882.Device

    Public Function GPIBPort_Open(ByVal gpibid As String) As Boolean

        Dim blnRC As Boolean = False
        Dim sysID As Integer
        Dim priAddr As Byte
        Dim secAddr As Integer

        Try

            sysID = 0
            ' Implicit String-to-Byte conversion: "5" gives address 5, while non-numeric text or a
            ' value over 255 throws and returns False.
            priAddr = gpibid
            secAddr = 0
            GpibDevice = New NationalInstruments.NI4882.Device(sysID, priAddr, secAddr)
            blnRC = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            blnRC = False
        End Try
        Return blnRC
    End Function

    Public Function GPIBPort_Close() As Boolean

        Dim blnRC As Boolean = False

        Try
            GpibDevice.Dispose()
            blnRC = True

        Catch ex As Exception
            MsgBox(ex.Message)
            blnRC = False
        End Try
        Return blnRC
    End Function

    Public Function GPIBPort_SendData(ByVal snddata As String) As Boolean
        Dim blnRC As Boolean = False
        Try
            '送受信
            GpibDevice.Write(snddata)
            blnRC = True
        Catch ex As Exception

            MsgBox(ex.Message)
            blnRC = False
        End Try

        Return blnRC
    End Function

    Public Function GPIBPort_ReceiveData(ByRef rcvdata As String) As Boolean
        Dim blnRC As Boolean = False
        Try
            rcvdata = ""
            rcvdata = GpibDevice.ReadString
            blnRC = True

        Catch ex As Exception
            ' When status value 256 is set, the exception is swallowed silently: rcvdata stays
            ' empty and False is returned.
            If (GpibDevice.GetCurrentStatus() And 256) = 0 Then
                rcvdata = "Error"
                MsgBox(ex.Message)
                blnRC = False

            End If
        End Try
        
        Return blnRC
    End Function
    Public Function GPIBPort_ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean
        Dim blnRC As Boolean = False
        ' The caller must pass RecvData already sized to at least RecvLength bytes.
        Dim tmp(RecvLength - 1) As Byte
        Dim RemainDataCount As Integer = RecvLength
        Dim RecvBufferIndex As Integer = 0
        Dim TmpIndex As Integer
        Try

            Do
                ' Each read asks for up to the bytes still missing, and LastCount says how many
                ' actually arrived.
                tmp = GpibDevice.ReadByteArray(RemainDataCount)
                For TmpIndex = 0 To GpibDevice.LastCount - 1
                    RecvData(RecvBufferIndex + TmpIndex) = tmp(TmpIndex)
                Next
                RecvBufferIndex = RecvBufferIndex + GpibDevice.LastCount
                RemainDataCount = RemainDataCount - GpibDevice.LastCount
                ' Exits only after exactly RecvLength bytes; e.g. for 10, reads of 4 then 6 fill
                ' indexes 0-3 and 4-9.
                If RecvBufferIndex = RecvLength Then
                    Exit Do
                End If
            Loop
            blnRC = True

        Catch ex As Exception
            MsgBox(ex.Message)
            blnRC = False
        End Try

        Return blnRC
    End Function

End Module

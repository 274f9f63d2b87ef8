''' <summary>
''' Thin wrappers that forward every call to Form_Main, so all transfers go through the form's
''' members.
''' </summary>
Module InterfaceLib

    '  [Description]
    '　 Sends data
    Public Function WriteData(ByVal SendData As String) As Boolean
        Return Form_Main.SendData(SendData)
    End Function

    '  [Description]
    '　 Receives data
    Public Function ReadData(ByRef RecvData As String) As Boolean
        Return Form_Main.ReceiveData(RecvData)
    End Function
    '  [Description]
    '　 Receives data
    Public Function ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean
        Return Form_Main.ReceiveData(RecvData, RecvLength)
    End Function

    '  [Description]
    '　 Sends and receives data, then waits for receiving data to complete
    Public Function WriteReadData(ByVal SendData As String, ByRef RecvData As String, ByVal Timeout As Long, Optional ByVal ShowTimeoutError As Boolean = True) As Boolean
        ' Timeout and ShowTimeoutError are passed on unchanged, and ShowTimeoutError defaults to
        ' True.
        Return Form_Main.SendAndReceiveData(SendData, RecvData, Timeout, ShowTimeoutError)
    End Function

End Module

' Stand-in for WMI (Mono's System.Management throws NotImplementedException): Win32_SerialPort lists
' the machine's serial ports, Win32_PNPEntity the plug-and-play devices written, one a line, in the
' device file named by the environment variable SM_WMI_DEVICES (no file, no devices). A line holds
' DeviceID, Caption, ClassGuid, Manufacturer and Service, separated by tabs.
Namespace System.Management

    Public Class ManagementClass

        Private ReadOnly m_Path As String

        Public Sub New(ByVal path As String)
            m_Path = path
        End Sub

        Public Function GetInstances() As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)

            If String.Compare(m_Path, "Win32_SerialPort", True) = 0 Then
                For Each name As String In System.IO.Ports.SerialPort.GetPortNames()
                    list.Add(New ManagementObject("DeviceID", name, "Caption", "Communications Port (" & name & ")"))
                Next
            ElseIf String.Compare(m_Path, "Win32_PNPEntity", True) = 0 Then
                Dim file As String = Environment.GetEnvironmentVariable("SM_WMI_DEVICES")
                If file <> "" AndAlso IO.File.Exists(file) Then
                    For Each line As String In IO.File.ReadAllLines(file)
                        Dim f() As String = line.Split(ControlChars.Tab)
                        If f.Length = 5 Then
                            list.Add(New ManagementObject("DeviceID", f(0), "Caption", f(1), "ClassGuid", f(2), _
                                                          "Manufacturer", f(3), "Service", f(4)))
                        End If
                    Next
                End If
            End If
            Return list
        End Function

    End Class

    Public Class ManagementObject

        Private ReadOnly m_Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Takes property names and values in turn.
        ''' </summary>
        Friend Sub New(ByVal ParamArray nameValue() As String)
            For i As Integer = 0 To nameValue.Length - 1 Step 2
                m_Properties(nameValue(i)) = nameValue(i + 1)
            Next
        End Sub

        ''' <summary>
        ''' A property the object does not have gives Nothing, as WMI gives a null value.
        ''' </summary>
        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            Dim value As Object = Nothing
            m_Properties.TryGetValue(propertyName, value)
            Return value
        End Function

    End Class

End Namespace

''' <summary>
''' Builds device lookup tables from WMI and wraps numeric parsing and range checks. Each Enum
''' function clears the caller's dictionary, refills it from Win32_SerialPort or Win32_PNPEntity
''' instances, and returns the resulting count. The two PNP filters on the same class GUID are
''' complementary: EnumSerialPorts keeps entries whose manufacturer and service differ from the
''' fixed strings, and EnumUSBDevices keeps only those that match.
''' </summary>
Public Class Functions

    Public Shared Function EnumSerialPorts(ByRef SerialPortsDictionary As Dictionary(Of String, String)) As Integer

        SerialPortsDictionary.Clear()
        With New Management.ManagementClass("Win32_SerialPort")

            For Each dev As Management.ManagementObject In .GetInstances()

                ' This pass keys by DeviceID with the caption as value; the PNP pass below keys by
                ' a COM name taken from the caption, with the PNP DeviceID as value.
                SerialPortsDictionary.Add(DirectCast(dev.GetPropertyValue("DeviceID"), String), _
                                          DirectCast(dev.GetPropertyValue("Caption"), String))

            Next dev

        End With


        ' Takes the first "COM" plus digits from a caption, ignoring case; e.g. "USB Serial Device
        ' (COM7)" yields "COM7".
        Dim rexComPortFromCaption As New System.Text.RegularExpressions.Regex("COM\d+", _
                                          Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase _
                                      Or Global.System.Text.RegularExpressions.RegexOptions.Singleline)

        With New Management.ManagementClass("Win32_PNPEntity")

            For Each dev As Management.ManagementObject In .GetInstances()

                ' Not (A Or B Or C Or D) is true only when the class GUID equals the fixed one and
                ' the manufacturer and both service names all differ from the fixed strings; a
                ' missing property compares as unequal, so it does not exclude the device.
                If Not (String.Compare(DirectCast(dev.GetPropertyValue("ClassGuid"), String), "{4D36E978-E325-11CE-BFC1-08002BE10318}", True) <> 0 _
                          Or String.Compare(DirectCast(dev.GetPropertyValue("Manufacturer"), String), "BRILAVEL E.E. CORPORATION", True) = 0 _
                          Or String.Compare(DirectCast(dev.GetPropertyValue("Service"), String), "BrilavelUsbCdc", True) = 0 _
                          Or String.Compare(DirectCast(dev.GetPropertyValue("Service"), String), "BRILAVEL_USBCDC", True) = 0) Then

                    Dim com_match As System.Text.RegularExpressions.Match = _
                    rexComPortFromCaption.Match(DirectCast(dev.GetPropertyValue("Caption"), String))

                    ' Skips captions without a COM name and names already keyed by the first pass
                    ' or an earlier PNP entry, so Add never sees a duplicate here.
                    If com_match.Success AndAlso Not SerialPortsDictionary.ContainsKey(com_match.Value) Then

                        SerialPortsDictionary.Add(com_match.Value, _
                                                      DirectCast(dev.GetPropertyValue("DeviceID"), String))

                    End If

                End If

            Next dev

        End With

        EnumSerialPorts = SerialPortsDictionary.Count

    End Function

    Public Shared Function EnumUSBDevices(ByRef USBDevicesDictionary As Dictionary(Of String, String)) As Integer

        USBDevicesDictionary.Clear()

        With New Management.ManagementClass("Win32_PNPEntity")

            For Each dev As Management.ManagementObject In .GetInstances()

                ' And binds tighter than Or, so this is Not (A Or B Or (C And D)): true only when
                ' the GUID and manufacturer both match and the service equals either fixed name.
                If Not (String.Compare(DirectCast(dev.GetPropertyValue("ClassGuid"), String), "{4D36E978-E325-11CE-BFC1-08002BE10318}", True) <> 0 _
                          Or String.Compare(DirectCast(dev.GetPropertyValue("Manufacturer"), String), "BRILAVEL E.E. CORPORATION", True) <> 0 _
                         Or String.Compare(DirectCast(dev.GetPropertyValue("Service"), String), "BrilavelUsbCdc", True) <> 0 _
                         And String.Compare(DirectCast(dev.GetPropertyValue("Service"), String), "BRILAVEL_USBCDC", True) <> 0) Then

                    USBDevicesDictionary.Add(DirectCast(dev.GetPropertyValue("DeviceID"), String), _
                                       DirectCast(dev.GetPropertyValue("Caption"), String))
                End If

            Next dev

        End With

        EnumUSBDevices = USBDevicesDictionary.Count

    End Function
    Public Shared Function EnumUSBDevicesVendor(ByRef USBDevicesDictionary As Dictionary(Of String, String)) As Integer

        USBDevicesDictionary.Clear()

        With New Management.ManagementClass("Win32_PNPEntity")

            For Each dev As Management.ManagementObject In .GetInstances()
                ' IndexOf > 0 requires "108F" at position 1 or later, matched case-sensitively, so
                ' a DeviceID that starts with it is not taken.
                If DirectCast(dev.GetPropertyValue("DeviceID"), String).IndexOf("108F") > 0 Then
                    
                    USBDevicesDictionary.Add(DirectCast(dev.GetPropertyValue("DeviceID"), String), _
                                       DirectCast(dev.GetPropertyValue("Caption"), String))
                End If

            Next dev

        End With

        EnumUSBDevicesVendor = USBDevicesDictionary.Count

    End Function

    Public Shared Function StringToShort(ByVal StringValue As String, _
                           Optional ByRef Result As Boolean = False) As Short

        Dim Number As Short = 0
        ' On failure TryParse leaves Number at 0, so "abc" or an out-of-range "40000" returns 0
        ' with Result False; only Result tells a failure from a real 0.
        Result = Short.TryParse(StringValue, Number)
        StringToShort = Number

    End Function

    Public Shared Function StringToInteger(ByVal StringValue As String, _
                           Optional ByRef Result As Boolean = False) As Integer

        Dim Number As Integer = 0
        Result = Integer.TryParse(StringValue, Number)
        StringToInteger = Number

    End Function

    Public Shared Function StringToLong(ByVal StringValue As String, _
                           Optional ByRef Result As Boolean = False) As Long

        Dim Number As Long = 0
        Result = Long.TryParse(StringValue, Number)
        StringToLong = Number

    End Function

    Public Shared Function StringToSingle(ByVal StringValue As String, _
                           Optional ByRef Result As Boolean = False) As Single

        Dim Number As Single = 0
        Result = Single.TryParse(StringValue, Number)
        StringToSingle = Number

    End Function

    Public Shared Function StringToDouble(ByVal StringValue As String, _
                           Optional ByRef Result As Boolean = False) As Double

        Dim Number As Double = 0
        Result = Double.TryParse(StringValue, Number)
        StringToDouble = Number

    End Function

    Public Shared Function IsInsideRange(ByVal Value As Double, _
                                         ByVal Minimum As Double, _
                                         ByVal Maximum As Double) As Boolean

        ' Both ends are inclusive: Value 5 in 0 to 5 gives True, and 5.1 gives False. Near 1 or
        ' above, a Double cannot hold a 1e-16 change, so the margin only affects very small
        ' values.
        IsInsideRange = Not (Value + 1.0E-16 < Minimum _
                             Or Value - 1.0E-16 > Maximum)

    End Function

    Public Shared Function IsInsideRange(ByVal Value As Single, _
                                        ByVal Minimum As Single, _
                                        ByVal Maximum As Single) As Boolean

        ' Same test in Single precision, where the 1e-16 margin vanishes except for tiny values.
        IsInsideRange = Not (Value + 1.0E-16F < Minimum _
                             Or Value - 1.0E-16F > Maximum)

    End Function

End Class

Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>
''' Number and date conversions for instrument commands, replies and CSV. They use the invariant
''' culture, because the program changes CurrentCulture with the chosen language. A failed parse
''' gives 0 and sets Result to False.
''' </summary>
Public Module StringExtensions

    ''' <summary>
    ''' An empty Format gives the general format "G"; for a Date in the invariant culture that is
    ''' the pattern MM/dd/yyyy HH:mm:ss, whatever language is chosen.
    ''' </summary>
    <Extension()>
    Public Function ValueToString(ByVal Value As Date, Optional ByVal Format As String = "") As String
        Return Value.ToString(Format, CultureInfo.InvariantCulture)
    End Function

    <Extension()>
    Public Function ValueToString(ByVal Value As Decimal, Optional ByVal Format As String = "") As String
        Return Value.ToString(Format, CultureInfo.InvariantCulture)
    End Function

    <Extension()>
    Public Function ValueToString(ByVal Value As Double, Optional ByVal Format As String = "") As String
        Return Value.ToString(Format, CultureInfo.InvariantCulture)
    End Function

    <Extension()>
    Public Function ValueToString(ByVal Value As Integer, Optional ByVal Format As String = "") As String
        Return Value.ToString(Format, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Gives the same text as ValueToString with no format. CStr follows CurrentCulture, but this
    ''' always uses a point as the decimal separator, and a Decimal keeps its scale, so 1.50D gives
    ''' "1.50".
    ''' </summary>
    <Extension()>
    Public Function ValueCStr(ByVal Value As Decimal) As String
        Return ValueToString(Value)
    End Function

    <Extension()>
    Public Function ValueCStr(ByVal Value As Integer) As String
        Return ValueToString(Value)
    End Function

    ''' <summary>
    ''' NumberStyles.Float accepts surrounding white space, a leading sign, a decimal point and an
    ''' exponent but no thousands separator, so "-1.5E+3" gives -1500 while "1,500" fails. A caller
    ''' that leaves out Result cannot tell a failed parse from a real 0.
    ''' </summary>
    <Extension()>
    Public Function StringToDecimal(ByVal StringValue As String, Optional ByRef Result As Boolean = False) As Decimal
        Dim Number As Decimal = 0
        Result = Decimal.TryParse(StringValue, NumberStyles.Float, CultureInfo.InvariantCulture, Number)
        Return Number
    End Function

    <Extension()>
    Public Function StringToDouble(ByVal StringValue As String, Optional ByRef Result As Boolean = False) As Double
        Dim Number As Double = 0
        Result = Double.TryParse(StringValue, NumberStyles.Float, CultureInfo.InvariantCulture, Number)
        Return Number
    End Function

    ''' <summary>
    ''' NumberStyles.Integer allows only white space and a leading sign, so "12.0" fails and gives
    ''' 0, as does a value outside the Integer range.
    ''' </summary>
    <Extension()>
    Public Function StringToInteger(ByVal StringValue As String, Optional ByRef Result As Boolean = False) As Integer
        Dim Number As Integer = 0
        Result = Integer.TryParse(StringValue, NumberStyles.Integer, CultureInfo.InvariantCulture, Number)
        Return Number
    End Function

End Module

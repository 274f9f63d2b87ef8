' Stand-in for the instrument: one SM7110, SM7120 or SM7420 super-megohmmeter. It reads command
' lines on standard input and writes each reply as one line on standard output; a set command and
' an unknown or refused one get no reply (see *ESR?), nothing is sent unprompted. It runs until
' standard input closes, and keeps its settings and measuring state until then.
'
' Arguments, all optional, in this order:
'   model       SM7110 (default), SM7120 or SM7420
'   resistance  the simulated specimen in ohm (default 1E+9)
'   serial      the serial number *IDN? gives (default 123456789)
'   version     the firmware version *IDN? gives (default V2.20, where the program offers the sweep
'               (1.1-2, 2.1-7), the range auto time-out (1.05-8) and GO logic (from 1.04, 1.02 on
'               the SM7420), and reads sequences with :SEQ:MEAS? (above 1.02))
Imports System.IO
Imports System.Threading

Module Instrument

    Public Model As String = "SM7110"
    Dim Specimen As Double = 1.0E+9
    Dim Serial As String = "123456789"
    Dim Version As String = "V2.20"

    Const Commands As String = "*IDN? *ESR? *OPC? *TRG STATus? STARt STOP MEASure:RESult? SEQuence:MEASure? " &
        "IO:OUTPut? OPEN? OPEN:VALue? CONTact? CONTact:VALue? CONTact:CABLe:AUTO? PANel:SAVE PANel:SAVE? PANel:LOAD RESet"
    Const CME As Integer = &H20
    Const EXE As Integer = &H10

    Dim Esr As Integer
    Dim Running As Boolean
    Dim Count As Integer
    Dim ReadyAt As Date = Date.Now
    ' Results of the last open check and contact check a channel (farad; NaN = not yet measured).
    Dim OpenC() As Double = {Double.NaN, Double.NaN, Double.NaN, Double.NaN, Double.NaN}
    Dim ContC() As Double = {Double.NaN, Double.NaN, Double.NaN, Double.NaN, Double.NaN}

    Sub Main(ByVal args() As String)
        If args.Length > 0 Then Model = args(0).ToUpperInvariant()
        If args.Length > 1 Then Specimen = D(args(1))
        If args.Length > 2 Then Serial = args(2)
        If args.Length > 3 Then Version = args(3)

        Dim input As New StreamReader(Console.OpenStandardInput(), Text.Encoding.ASCII)
        Dim output As Stream = Console.OpenStandardOutput()
        Do
            Dim line As String = input.ReadLine()
            If line Is Nothing Then Exit Do
            Dim reply As String = If(line.Trim() = "", Nothing, Execute(line.Trim()))
            If reply IsNot Nothing Then
                Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(reply & If(Value("SYSTem:TERMinator") = "LF", vbLf, vbCrLf))
                output.Write(bytes, 0, bytes.Length)
                output.Flush()
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Runs one command line and gives its reply, or Nothing. With the header on, a reply carries
    ''' the long-form header in capitals (not for common commands and :PAN:SAVE?).
    ''' </summary>
    Function Execute(ByVal line As String) As String
        Dim sp As Integer = line.IndexOfAny({" "c, ControlChars.Tab})
        Dim hdr As String = If(sp < 0, line, line.Substring(0, sp))
        Dim args() As String = If(sp < 0, New String() {}, line.Substring(sp + 1).Split(","c).Select(Function(a) a.Trim()).ToArray())
        Dim query As Boolean = hdr.EndsWith("?")
        Dim name As String = Resolve(hdr.TrimEnd("?"c), query)
        Dim reply As String
        If name Is Nothing Then
            Esr = Esr Or CME
            Return Nothing
        End If
        Try
            reply = If(Rows.ContainsKey(name), Setting(name, query, args), Run(name & If(query, "?", ""), args))
        Catch ex As Exception
            Esr = Esr Or EXE
            Return Nothing
        End Try
        If reply IsNot Nothing AndAlso Value("HEADer") = "ON" AndAlso Not name.StartsWith("*") AndAlso name <> "PANel:SAVE" Then
            reply = ":" & name.ToUpperInvariant() & " " & reply
        End If
        Return reply
    End Function

    ''' <summary>
    ''' The known header a given one names, node by node in long or short form, any case.
    ''' </summary>
    Function Resolve(ByVal hdr As String, ByVal query As Boolean) As String
        Dim nodes() As String = hdr.TrimStart(":"c).Split(":"c)
        For Each known As String In Commands.Split(" "c).Where(Function(c) c.EndsWith("?") = query).Concat(Rows.Keys.Where(AddressOf Fits))
            Dim kn() As String = known.TrimEnd("?"c).Split(":"c)
            If kn.Length = nodes.Length AndAlso Enumerable.Range(0, kn.Length).All(Function(i) String.Equals(nodes(i), kn(i), StringComparison.OrdinalIgnoreCase) OrElse
                    String.Equals(nodes(i), New String(kn(i).Where(Function(c) Not Char.IsLower(c)).ToArray()), StringComparison.OrdinalIgnoreCase)) Then
                Return known.TrimEnd("?"c)
            End If
        Next
        Return Nothing
    End Function

    Function Run(ByVal cmd As String, ByVal args() As String) As String
        Select Case cmd
            Case "*IDN?"
                Return String.Join(",", "BRILAVEL", Model, Serial, Version)
            Case "*ESR?"
                Dim r As Integer = Esr
                Esr = 0
                Return r.ToString()
            Case "*OPC?"
                Return "1"
            Case "STATus?"
                Return If(Running, "1", "0")
            Case "STARt"
                Running = True
                Trigger()
            Case "*TRG"
                Trigger()
            Case "STOP"
                Running = False
            Case "MEASure:RESult?", "SEQuence:MEASure?"
                If args.Length <> If(Is4ch(), 2, 1) Then Throw New ArgumentException(cmd)
                Dim mask As Integer = CInt(Canon("%0:255", args.Last()))
                Dim chs() As Integer = Channels(If(Is4ch(), CInt(Canon("%0:4", args(0))), 1))
                If cmd = "SEQuence:MEASure?" Then Trigger()
                WaitReading()
                Return String.Join(",", chs.Select(Function(c) Fields(c, mask)))
            Case "IO:OUTPut?"
                ' The program reads only the EOM pin: lit once the reading is ready.
                Canon("EOM", args(0))
                Return If(Date.Now >= ReadyAt, "1", "0")
            Case "OPEN?"
                For Each c As Integer In Channels(0)
                    OpenC(c) = Stray(c)
                Next
                Return String.Join(",", Channels(0).Select(Function(c) Cap(OpenC(c))))
            Case "OPEN:VALue?"
                Return Cap(OpenC(Chan(args)))
            Case "CONTact?"
                For Each c As Integer In Channels(0)
                    ContC(c) = Contact(c)
                Next
                Return String.Join(",", Channels(0).Select(Function(c) If(ContC(c) >= D(Value("CONTact:LIMit", c)), "1", "0")))
            Case "CONTact:VALue?"
                Return Cap(ContC(Chan(args)))
            Case "CONTact:CABLe:AUTO?"
                ' The adjustment measures the cable of the selected channel and takes its length.
                Dim c As Integer = Chan({})
                Store(StoreKey("CONTact:CABLe", c, "")) = Math.Round(Cable(c), 1).ToString(CultureInfo.InvariantCulture)
                Return Value("CONTact:CABLe", c)
            Case "PANel:SAVE"
                SavePanel(Canon("%1:10", args(0)))
            Case "PANel:SAVE?"
                Return If(Panels.ContainsKey(Canon("%1:10", args(0))), "1", "0")
            Case "PANel:LOAD"
                LoadPanel(Canon("%1:10", args(0)))
            Case "RESet"
                Reset(Canon("NORMAL|SYSTEM", args(0)))
                Running = False
        End Select
        Return Nothing
    End Function

    ' The channel a query names, else the one :CCH selects; single-channel models have channel 1.
    Function Chan(ByVal args() As String) As Integer
        If Not Is4ch() Then Return 1
        Return CInt(Canon("%1:4", If(args.Length > 0, args(0), Value("CCHannel"))))
    End Function

    Function Channels(ByVal ch As Integer) As Integer()
        If ch <> 0 Then Return {ch}
        Return If(Is4ch(), {1, 2, 3, 4}, {1})
    End Function

    ' A reading starts: it is done after a time set by the speed (tens of ms) and the delay; with the
    ' sequence on, after discharge 1, charge and measurement of the chosen sequence (:SEQ:MEAS? runs it).
    Sub Trigger()
        Dim ms() As Integer = {10, 20, 40, 80, 160}
        Count += 1
        ReadyAt = Date.Now.AddMilliseconds(ms(Array.IndexOf(Rows("SPEEd")(2).Split("|"c), Value("SPEEd"))) + D(Value("DELay")) * 1000)
        If Value("SEQuence:STATe") = "ON" Then
            ReadyAt = Date.Now.AddSeconds(Value("SEQuence:TIME", 0, Value("SEQuence:NUMBer")).Split(","c).Take(3).Sum(Function(t) D(t)))
        End If
    End Sub

    ' The simulated fixture: cable of 1.1 to 1.4 m (10 pF/m) and a specimen of 21 to 24 pF a channel.
    Function Cable(ByVal ch As Integer) As Double
        Return 1 + ch / 10
    End Function

    Function Stray(ByVal ch As Integer) As Double
        Return 1.0E-11 * Cable(ch)
    End Function

    ' The contact capacitance, less the open value measured (or the stray one the cable length gives).
    Function Contact(ByVal ch As Integer) As Double
        Dim open As Double = If(Double.IsNaN(OpenC(ch)), 1.0E-11 * D(Value("CONTact:CABLe", ch)), OpenC(ch))
        Return (20 + ch) * 1.0E-12 + Stray(ch) - open
    End Function

    Function Cap(ByVal f As Double) As String
        If Double.IsNaN(f) Then Return "99.999E-99"
        Return (f * 1.0E+12).ToString("0.000", CultureInfo.InvariantCulture) & "E-12"
    End Function

    ' A reading is answered only when it is done.
    Sub WaitReading()
        Dim wait As Double = (ReadyAt - Date.Now).TotalMilliseconds
        If wait > 0 Then Thread.Sleep(CInt(Math.Ceiling(wait)))
    End Sub

    ''' <summary>
    ''' The reading of a channel. The mask bits pick the fields: 0 reading
    ''' number, 1 value, 2 comparator, 3 monitor voltage, 4 temperature, 5 humidity, 6 contact check
    ''' (1 = OK), 7 V check (1 = OK), on the SM7420 the contact value instead.
    ''' </summary>
    Function Fields(ByVal ch As Integer, ByVal mask As Integer) As String
        Dim n As Integer = Count
        Dim volt As Double = If(Value("VMODe") = "EXTV", D(Value("VMODe:VOLTage")), D(Value("VOLTage", ch)))
        Dim ohm As Double = Specimen * (1 + 0.05 * (ch - 1)) * (1 + 0.001 * (n Mod 7 - 3))
        Dim amp As Double = volt / ohm
        If Value("RANGe:AUTO", ch) = "ON" Then
            ' The smallest range whose full scale (2 mA / 10^i) holds the current.
            Dim i As Integer = Math.Max(0, Math.Min(8, CInt(Math.Floor(Math.Log10(0.002 / amp)))))
            Store(StoreKey("RANGe", ch, "")) = Rows("RANGe")(2).Split("|"c)(i)
        End If
        Dim d1 As Double = D(Value("ELECtrode:D1", ch)), d2 As Double = D(Value("ELECtrode:D2", ch))
        Dim val As Double
        Select Case Value("MEASure:MODE")
            Case "A" : val = amp
            Case "RS" : val = ohm * Math.PI * (d1 + d2) / (d2 - d1)
            Case "RV" : val = ohm * Math.PI * d1 * d1 / (4 * D(Value("ELECtrode:T", ch)))
            Case "RL" : val = ohm * D(Value("ELECtrode:K", ch))
            Case Else : val = ohm
        End Select
        Dim lim() As String = Value("COMParator:LIMit", ch).Split(","c)
        Dim judge As String = If(lim(0) <> "OFF" AndAlso val > D(lim(0)), "HI", If(lim(1) <> "OFF" AndAlso val < D(lim(1)), "LO",
            If(lim(0) = "OFF" AndAlso lim(1) = "OFF", "OFF", "IN")))
        Dim moni As Double = volt * (1 - 0.0002 * (n Mod 3))
        Dim cont As Double = Contact(ch)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Dim f() As String = {n.ToString(), val.ToString("0." & New String("0"c, CInt(Value("MEASure:DIGit")) - 1) & "E+00", inv), judge,
            moni.ToString("0.0", inv), (23 + 0.1 * (n Mod 5)).ToString("0.0", inv), (45 + n Mod 3).ToString(),
            If(cont >= D(Value("CONTact:LIMit", ch)), "1", "0"),
            If(Is4ch(), Cap(cont), If(volt - moni <= volt * D(Value("VCHeck:LIMit")) / 100, "1", "0"))}
        Return String.Join(",", Enumerable.Range(0, 8).Where(Function(b) ((mask >> b) And 1) = 1).Select(Function(b) f(b)))
    End Function

End Module

' Stand-in for the instrument: its settings. One table row a setting, "header;flags;arguments;initial":
'   header     the SCPI keyword path, capitals = short form (":SPEE" or ":SPEED" both match "SPEEd")
'   flags      c = one value a channel on the SM7420 (first argument 0-4, 0 = all channels)
'              k = the first argument selects which entry (":SEQ:TIME? 3", ":COMP:BEEP? HI")
'              m = one value a measurement mode        1 / 4 = SM7110/SM7120 only / SM7420 only
'                  (a panel holds the value of its own mode)
'              s = not held in a panel                  x = kept by :RES NORMAL
'   arguments  one word an argument: A|B/b (choices, /b an accepted short form), #min:max (number,
'              max V = the model's voltage limit), %min:max (whole number), ~ (comparator limit:
'              OFF or a number inside the range of the measurement mode), $ (quoted text)
'   initial    the values after a reset, comma separated
Module Settings

    Dim Table() As String = {
        "MEASure:MODE;;R|A|RS|RV|RL;R",
        "SPEEd;;FAST|FAST2|MED|SLOW|SLOW2;MED",
        "DELay;;#0:9.999;0",
        "AVERage;;OFF|AUTO|HOLD;OFF",
        "AVERage:COUNt;;%2:255;2",
        "STOP:CONDition;1;DISCHARGE|HIZ;DISCHARGE",
        "VOLTage;c;#0.1:V;100",
        "RANGe;c;2mA|200uA|20uA|2uA|200nA|20nA|2nA|200pA|20pA;2mA",
        "RANGe:AUTO;c;OFF|ON;ON",
        "RANGe:AUTO:TIMeout;1;OFF|ON;OFF",
        "SEQuence:STATe;;OFF|ON;OFF",
        "SEQuence:NUMBer;;%0:9;0",
        "SEQuence:TIME;k;%0:9 #0:999 #0:999 #0.001:999 #0:999;0,1,1,0",
        "DISPlay:MODE;;NORMAL/NORM|SEQUENCE/SEQ|FULL|SWPLIST/SWPL|SWPNORM/SWPN;NORMAL",
        "CALibration:AUTO;;OFF|ON;OFF",
        "CALibration:TIME;;%1:600;60",
        "TRIGger;;INTERNAL/INT|EXTERNAL/EXT;INTERNAL",
        "CCHannel;4;1|2|3|4;1",
        "MEASure:FORMat;;UNIT|EXP;EXP",
        "MEASure:DIGit;;%3:6;4",
        "DISPlay:UPDate;;OFF|ON;ON",
        "VMODe;1;MESV|VMONi|EXTV;MESV",
        "VMODe:VOLTage;1;#0.1:5000;100",
        "INTerlock;1;OFF|ON;OFF",
        "CHARge:LIMit;1;OFF|ON;OFF",
        "CHARge:LIMit:CURRent;1;1.8mA|5mA|10mA|50mA;1.8mA",
        "CONTact:SIGNal;4;EACH|COMMON;EACH",
        "CONTact:FREQuency;c;245kHz|300kHz;245kHz",
        "CONTact:WORK;c;NORMAL|LOW;NORMAL",
        "CONTact:CABLe;c;#0.5:3;1",
        "CONTact:DELay;c;#0:9.999;0",
        "CONTact:STATe;c;OFF|ON;OFF",
        "CONTact:LIMit;c;#0:99.99E-12;5E-12",
        "COMParator:LIMit;cm;~ ~;OFF,OFF",
        "COMParator:BEEP;k;HI|IN|LO OFF|TYPE1|TYPE2|TYPE3 1|2|3|4|5|CONT;OFF,1",
        "ELECtrode:D1;c;#0:0.1;0.05",
        "ELECtrode:D2;c;#0:0.1;0.07",
        "ELECtrode:T;c;#0:0.1;0.001",
        "ELECtrode:K;c;#0.01:999.99;1",
        "KEY:BEEP;s;OFF|ON;ON",
        "SYSTem:KLOCk;s;OFF|MENU|ALL;OFF",
        "MEMory:STATe;s;OFF|ON;OFF",
        "DISPlay:CONTrast;s;%0:100;50",
        "DISPlay:BACKlight;s;%0:100;80",
        "SYSTem:LFRequency;s;AUTO|50|60;AUTO",
        "VCHeck:STATe;s1;OFF|ON;OFF",
        "VCHeck:LIMit;s1;%2:20;10",
        "DOUBle;s1;OFF|ON;OFF",
        "DAOutput;s4;1|2|3|4;1",
        "IO:EDGE;s;OFF|ON;OFF",
        "IO:FILTer:STATe;s;OFF|ON;OFF",
        "IO:FILTer:TIME;s;#0.001:0.5;0.05",
        "IO:EOM:MODE;s;HOLD|PULSE;HOLD",
        "IO:EOM:PULSe;s;#0.001:0.1;0.005",
        "IO:GOLogic;s;NORMAL|INVERT;NORMAL",
        "SWEep:STATe;s1;OFF|ON;OFF",
        "SWEep:TIME:DELay;s1;#0:999;0",
        "SWEep:TIME:STEP;s1;#0.1:999;1",
        "SWEep:COMParator:FAIL:STOP;s1;OFF|ON;OFF",
        "SWEep:COMParator:FINE:AUTO;s1;OFF|ON;OFF",
        "SWEep:REVerse;s1;OFF|ON;OFF",
        "SWEep:LIST:COUNt;s1;%0:999;0",
        "SWEep:LIST:DATA;ks1;%1:999 #0:V;0",
        "SWEep:AUTOlist:STEP;s1;#0.1:V #0.1:V %1:999;100,100,10",
        "SWEep:AUTOlist:NUMBer;s1;#0.1:V #0.1:V %1:999;100,1000,10",
        "HEADer;sx;OFF|ON;OFF",
        "SYSTem:TERMinator;sx;LF|CRLF;CRLF",
        "PANel:NAME;ksx;%1:10 $;"""""}

    Public Rows As Dictionary(Of String, String()) = Table.Select(Function(t) t.Split(";"c)).ToDictionary(Function(r) r(0))
    ' Values that differ from the initial ones, by StoreKey; a panel is a copy of its share of them.
    Public Store As New Dictionary(Of String, String)
    Public Panels As New Dictionary(Of String, Dictionary(Of String, String))

    Public Function Is4ch() As Boolean
        Return Model = "SM7420"
    End Function

    Public Function Flags(ByVal key As String) As String
        Return Rows(key.Split("|"c)(0))(1)
    End Function

    ''' <summary>
    ''' Whether the model has this setting at all: others are unknown headers to it.
    ''' </summary>
    Public Function Fits(ByVal name As String) As Boolean
        Return Not Flags(name).Contains(If(Is4ch(), "1", "4"))
    End Function

    Public Function StoreKey(ByVal name As String, ByVal ch As Integer, ByVal key As String) As String
        Dim f As String = Flags(name)
        Return name & "|" & If(f.Contains("c") AndAlso Is4ch(), ch, 0) & "|" & If(f.Contains("m"), Value("MEASure:MODE"), "") & "|" & key
    End Function

    Public Function Value(ByVal name As String, Optional ByVal ch As Integer = 0, Optional ByVal key As String = "") As String
        Dim v As String = Nothing
        If Store.TryGetValue(StoreKey(name, ch, key), v) Then Return v
        Return Rows(name)(3)
    End Function

    Public Function D(ByVal s As String) As Double
        Return Double.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The canonical form of an argument, or ArgumentException when the value is not accepted.
    ''' </summary>
    Public Function Canon(ByVal spec As String, ByVal arg As String) As String
        Select Case spec(0)
            Case "#"c, "%"c
                Dim lim() As String = spec.Substring(1).Split(":"c)
                Dim v As Double = D(arg), lo As Double = D(lim(0))
                Dim hi As Double = If(lim(1) = "V", If(Model = "SM7110", 1000, If(Model = "SM7120", 2000, 5000)), D(lim(1)))
                ' A small margin lets values such as 99.99 * 1E-12 computed in Double pass.
                If Not (v >= lo - lo * 0.000000001 AndAlso v <= hi + hi * 0.000000001) OrElse (spec(0) = "%"c AndAlso v <> Math.Floor(v)) Then
                    Throw New ArgumentException(arg)
                End If
                Return v.ToString("G", CultureInfo.InvariantCulture)
            Case "~"c
                If String.Equals(arg, "OFF", StringComparison.OrdinalIgnoreCase) Then Return "OFF"
                Dim m As String = Value("MEASure:MODE")
                Return Canon(If(m = "R", "#50:2E+19", If(m = "A", "#1E-16:1.99999E-3", "#5E+3:2E+21")), arg)
            Case "$"c
                If arg.Length < 2 OrElse Not arg.StartsWith("""") OrElse Not arg.EndsWith("""") Then Throw New ArgumentException(arg)
                Return arg
        End Select
        For Each choice As String In spec.Split("|"c)
            If choice.Split("/"c).Any(Function(f) String.Equals(f, arg, StringComparison.OrdinalIgnoreCase)) Then Return choice.Split("/"c)(0)
        Next
        Throw New ArgumentException(arg)
    End Function

    ''' <summary>
    ''' Sets a table setting, or answers its query with the arguments its set command takes, so that
    ''' the reply can be sent back: ":VOLT? 2" gives "2,500", ":SEQ:TIME? 3" gives "3,d1,c,m,d2".
    ''' A query for channel 0 gives the four channels' values alone (":CONT:STAT? 0").
    ''' </summary>
    Public Function Setting(ByVal name As String, ByVal query As Boolean, ByVal args() As String) As String
        Dim f As String = Flags(name)
        Dim specs As List(Of String) = Rows(name)(2).Split(" "c).ToList()
        Dim i As Integer = 0, ch As Integer = 0, key As String = ""
        Dim perCh As Boolean = f.Contains("c") AndAlso Is4ch()
        If perCh Then
            ch = CInt(Canon("%0:4", args(0)))
            i = 1
        End If
        If f.Contains("k") Then
            key = Canon(specs(0), args(i))
            specs.RemoveAt(0)
            i += 1
        End If
        If query Then
            If args.Length <> i Then Throw New ArgumentException(name)
            If perCh AndAlso ch = 0 Then Return String.Join(",", {1, 2, 3, 4}.Select(Function(c) Value(name, c, key)))
            Return If(perCh, ch & ",", "") & If(key = "", "", key & ",") & Value(name, ch, key)
        End If
        If args.Length <> i + specs.Count Then Throw New ArgumentException(name)
        Dim vals() As String = Enumerable.Range(0, specs.Count).Select(Function(j) Canon(specs(j), args(i + j))).ToArray()
        If name = "COMParator:LIMit" AndAlso Not vals.Contains("OFF") AndAlso D(vals(0)) < D(vals(1)) Then Throw New ArgumentException(name)
        For Each c As Integer In If(perCh AndAlso ch = 0, {1, 2, 3, 4}, {ch})
            Store(StoreKey(name, c, key)) = String.Join(",", vals)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' NORMAL returns every setting but the header, terminator and panel names to its initial
    ''' value; SYSTEM returns those too and empties the panels.
    ''' </summary>
    Public Sub Reset(ByVal kind As String)
        For Each k As String In Store.Keys.ToList()
            If kind = "SYSTEM" OrElse Not Flags(k).Contains("x") Then Store.Remove(k)
        Next
        If kind = "SYSTEM" Then Panels.Clear()
    End Sub

    ' Whether a setting belongs to a panel of the given measurement mode.
    Function InPanel(ByVal key As String, ByVal mode As String) As Boolean
        Return Not Flags(key).Contains("s") AndAlso (Not Flags(key).Contains("m") OrElse key.Split("|"c)(2) = mode)
    End Function

    Public Sub SavePanel(ByVal n As String)
        Panels(n) = Store.Where(Function(kv) InPanel(kv.Key, Value("MEASure:MODE"))).ToDictionary(Function(kv) kv.Key, Function(kv) kv.Value)
    End Sub

    Public Sub LoadPanel(ByVal n As String)
        Dim panel As Dictionary(Of String, String) = Panels(n)
        Dim mode As String = Nothing
        If Not panel.TryGetValue(StoreKey("MEASure:MODE", 0, ""), mode) Then mode = Rows("MEASure:MODE")(3)
        For Each k As String In Store.Keys.Where(Function(x) InPanel(x, mode)).ToList()
            Store.Remove(k)
        Next
        For Each kv In panel
            Store(kv.Key) = kv.Value
        Next
    End Sub

End Module

''' <summary>
''' Holds shared constants, option enums and display-string tables used across the program, together
''' with global flags that record measurement and connection state. Most string arrays are indexed
''' by the enum of the same setting, so an enum value picks its label; for example
''' SpeedStr(_SPEED.MED) gives "MED" and ChargeLimitStr(_CHARGE_LIMIT.L1p8MA) gives "1.8mA".
''' Reordering an enum or its array without the other breaks this pairing.
''' </summary>
Module Variable
    '-----------------------------------------------------------------
    '  Processing-time: default.
    '-----------------------------------------------------------------
    Public Const TimeoutDefault As Long = 5000
    ''' <summary>
    ''' TimeoutForever is a large finite value rather than an unbounded wait; TimeoutLonger is 36
    ''' times TimeoutDefault.
    ''' </summary>
    Public Const TimeoutForever As Long = 999999999
    Public Const TimeoutLonger As Long = 180000
    ''' <summary>
    ''' _OFF and _ON index OnOffStr, giving "OFF" and "ON".
    ''' </summary>
    Public Const _OFF As Integer = 0
    Public Const _ON As Integer = 1
    Public Const NO_BACKUP As Integer = -1
    Public defaultlang As String
    Public aplilang As String

    Public check_if As Integer

    '-----------------------------------------------------------------
    '  GPIB
    '-----------------------------------------------------------------
    Public Enum _TERM
        ''' <summary>
        ''' LF and CRLF pick the matching TerminatorStr entries; ANY, with value 2, picks the third
        ''' entry, which is also "CRLF".
        ''' </summary>
        LF = 0
        CRLF = 1
        ANY = 2
    End Enum

    '-----------------------------------------------------------------
    '  Unit
    '-----------------------------------------------------------------
    Public Enum _TIME_UNIT
        MSEC
        SEC
    End Enum

    '-----------------------------------------------------------------
    '  Model
    '-----------------------------------------------------------------
    Public flag_measure As Boolean = False

    Public Enum _MODEL
        SM7110 = 0
        SM7120 = 1
        SM7420 = 2
        OHTER = 3
    End Enum
    ''' <summary>
    ''' ModelStr labels _MODEL values 0 to 2; Model holds an _MODEL value and starts as OHTER.
    ''' </summary>
    Public ModelStr() As String = {"SM7110", "SM7120", "SM7420"}
    Public Model As Integer = _MODEL.OHTER
    Public flag_voltup As Boolean = True
    Public flag_Reversoff As Boolean = False
    Public flag_error As Boolean = False

    Public Mode As String = ""
    Public flag_Start As Boolean = False
    Public flag_Connection As Boolean = True
    Public flag_Limit_Over As Boolean = False
    Public flag_SELF_CALIBRATION_Check As Boolean = True

    Public Meas_Loop As Boolean = False

    Public Enum _MODE
        ''' <summary>
        ''' Values index ModeStr and ModeStr_unit, so _MODE.RV gives "RV" with the unit text
        ''' "ohmRV".
        ''' </summary>
        R = 0
        A = 1
        RS = 2
        RV = 3
        RL = 4
    End Enum
    Public ModeStr() As String = {"R", "A", "RS", "RV", "RL"}
    Public DiscStr() As String = {"DISCHARGE", "HIZ"}
    Public ModeStr_unit() As String = {"ohm", "A", "ohmRS", "ohmRV", "ohmRL"}

    Public Enum _SPEED
        FAST = 0
        FAST2 = 1
        MED = 2
        SLOW = 3
        SLOW2 = 4
    End Enum
    Public SpeedStr() As String = {"FAST", "FAST2", "MED", "SLOW", "SLOW2"}

    Public OnOffStr() As String = {"OFF", "ON"}

    Public RangeStr() As String = {"2mA", "200uA", "20uA", "2uA", "200nA", "20nA", "2nA", "200pA", "20pA"}
    Public AverageStr() As String = {"OFF", "AUTO", "HOLD"}
    Public MeasFormatStr() As String = {"UNIT", "EXP"}

    Public Enum _CH
        CH_ALL = 0
        CH1 = 1
        CH2 = 2
        CH3 = 3
        CH4 = 4
    End Enum

    Public Enum _OUTPUT_SETTING
        ''' <summary>
        ''' OpenStream sends CSV to a file and both other values to Excel, where EXCEL_NEW_SHEET
        ''' adds a sheet only when a workbook is already open; the implicit values are 0, 1 and 2.
        ''' </summary>
        EXCEL_NEW_SHEET
        EXCEL
        CSV
    End Enum


    Public Enum _VMODE
        MEASV = 0
        VMONI = 1
        EXTV = 2
    End Enum
    ''' <summary>
    ''' Indexed by _VMODE; the labels are the strings shown here, not the enum names.
    ''' </summary>
    Public VmodeStr() As String = {"MESV", "VMONi", "EXTV"}

    Public Enum _TRIG
        INT ' For Scan
        EXT ' For trigger In OUT1
    End Enum
    ''' <summary>
    ''' Indexed by _TRIG, so INT gives "INTERNAL" and EXT gives "EXTERNAL".
    ''' </summary>
    Public TriggerStr() As String = {"INTERNAL", "EXTERNAL"}

    Public Enum _TRIGGER_INPUT
        TIMER
        ENTER_KEY
        EXT_IO
        SWEEP
    End Enum

    Public Enum _MONI
        NORMAL = 0
        FULL = 1
    End Enum

    Public Enum _EOM_MODE
        HOLD
        PULSE
    End Enum

    Public ChargeLimitStr() As String = {"1.8mA", "5mA", "10mA", "50mA"}
    ''' <summary>
    ''' Each member indexes ChargeLimitStr; L50MA, with value 3, gives "50mA".
    ''' </summary>
    Public Enum _CHARGE_LIMIT
        L1p8MA = 0
        L5MA = 1
        L10MA = 2
        L50MA = 3
    End Enum

    Public SignalStr() As String = {"EACH", "COMMON"}
    Public FreqStr() As String = {"245kHz", "300kHz"}
    Public WorkStr() As String = {"NORMAL", "LOW"}

    Public CompJudgeStr() As String = {"HI", "IN", "LO"}
    Public CompBeepStr() As String = {"OFF", "TYPE1", "TYPE2", "TYPE3"}
    Public CompBeepTimesStr() As String = {"1", "2", "3", "4", "5", "CONT"}

    ''' <summary>
    ''' _COMP, _COMP_BEEP and _COMP_TIMES index CompJudgeStr, CompBeepStr and CompBeepTimesStr in
    ''' that order; _COMP_TIMES.CONT, with value 5, gives "CONT".
    ''' </summary>
    Public Enum _COMP
        JUDGE_HI = 0
        JUDGE_IN = 1
        JUDGE_LO = 2
    End Enum

    Public Enum _COMP_BEEP
        OFF = 0
        TYPE1 = 1
        TYPE2 = 2
        TYPE3 = 3
    End Enum

    Public Enum _COMP_TIMES
        TIME1 = 0
        TIME2 = 1
        TIME3 = 2
        TIME4 = 3
        TIME5 = 4
        CONT = 5
    End Enum
    Public KeylockStr() As String = {"OFF", "MENU", "ALL"}
    Public DaoutputStr() As String = {"1", "2", "3", "4"}
    Public PowerFreqStr() As String = {"AUTO", "50", "60"}
    Public ResetStr() As String = {"NORMAL", "SYSTEM"}

    ''' <summary>
    ''' _RESET and _EOM_MODE values index ResetStr and EomModeStr, which list the same names in the
    ''' same order.
    ''' </summary>
    Public Enum _RESET
        NORMAL
        SYSTEM
    End Enum

    Public EomModeStr() As String = {"HOLD", "PULSE"}
    Public GOLogicStr() As String = {"NORMAL", "INVERT"}

    Public Enum _ELEC_OPTION
        SM9001 = 0
        SME_8301 = 1
        SME_8310 = 2
        SME_8311 = 3
        SME_8320 = 4
    End Enum

    Public Enum _IF
        RS232C = 0
        GPIB = 1
        USB = 2
        LAN = 3
    End Enum

    Public terminator As Integer
    Public VersionMain As String = "V0.00"
    ''' <summary>
    ''' Twelve labels in the same order as _EXT_IO_PIN, so ExtIoPinStr(_EXT_IO_PIN.INDEX) is "INDE"
    ''' and ExtIoPinStr(_EXT_IO_PIN.COMP_FAIL) is "FAIL".
    ''' </summary>
    Public ExtIoPinStr() As String = {"ERR", _
                                      "CCH", "OPEN", "IN",
                                      "PASS", "EOM", "INDE",
                                      "VCH", "VON", "HI",
                                      "LO", "FAIL"}
    Public TerminatorStr() As String = {"LF", "CRLF", "CRLF"}
    Public ReverseActStr() As String = {"ON", "OFF", "OnLMT", "OnLMTMulti"}

    Public Enum _EXT_IO_PIN
        ERR
        CCHECK_GO
        OPEN_GO
        COMP_IN
        COMP_PASS
        EOM
        INDEX
        VCHECK_GO
        VON
        COMP_HI
        COMP_LO
        COMP_FAIL
    End Enum

    ''' <summary>
    ''' Single-bit masks in the layout of the IEEE 488.2 Standard Event Status Register; a status
    ''' byte is tested with And, so a value of &amp;H21 has both CME and OPC set.
    ''' </summary>
    Public Enum ESR
        PON = &H80
        URQ = &H40
        CME = &H20
        EXE = &H10
        DDE = &H8
        QYE = &H4
        RQC = &H2
        OPC = &H1
    End Enum

    ''' <summary>
    ''' Values index AverageStr, which lists OFF, AUTO and HOLD in the same order.
    ''' </summary>
    Public Enum _AVERAGE
        OFF
        AUTO
        HOLD
    End Enum

    Public Enum _AOUTSETUP
        LINEAR
        LOG
    End Enum

    Public CustomOrderVersion() As Double = {9.0 _
                                           , 9.1 _
                                           , 9.2 _
                                           , 9.3 _
                                           , 9.4 _
                                           }

    '-----------------------------------------------------------------
    '  Measure-Plugin
    '-----------------------------------------------------------------
    Public flag_drawing As Boolean = True

    '-----------------------------------------------------------------
    '  Log
    '-----------------------------------------------------------------
    Public Const MAX_LOG_LINE As Decimal = 1000

End Module

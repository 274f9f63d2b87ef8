Public Class Form_Backup
    ''' <summary>
    ''' Holds the single "*IDN?" query; its reply names the save file and becomes the first line of
    ''' the backup file.
    ''' </summary>
    Dim m_Idn As New Dictionary(Of String, String)
    ''' <summary>
    ''' Each of these dictionaries maps a query string (key) to the instrument's last reply (value);
    ''' GetValues fills the values and SetValues or WriteValues replay them in the dictionary's
    ''' enumeration order.
    ''' </summary>
    Dim m_Measset As New Dictionary(Of String, String)
    Dim m_Basicset As New Dictionary(Of String, String)
    Dim m_Sequenceset As New Dictionary(Of String, String)
    Dim m_Cchkset As New Dictionary(Of String, String)
    Dim m_Compset As New Dictionary(Of String, String)
    Dim m_Comp_limitset As New Dictionary(Of String, String)
    Dim m_Elecset As New Dictionary(Of String, String)
    ''' <summary>
    ''' Built from the keys of several Init methods combined. Any key repeated between them would
    ''' make Dictionary.Add throw when the form loads.
    ''' </summary>
    Dim m_MeassetPanel As New Dictionary(Of String, String)
    Dim m_Sysset As New Dictionary(Of String, String)
    Dim m_Ioset As New Dictionary(Of String, String)
    Dim m_Sweep As New Dictionary(Of String, String)

    ''' <summary>
    ''' These three flags are set by VersionCheck and read when the form loads. A value counts only
    ''' if VersionCheck runs before Load; otherwise the False defaults leave out the optional keys
    ''' and disable the Sweep box.
    ''' </summary>
    Public Flag_GOLogic As Boolean = False
    Public Flag_RangeAutoTimeout As Boolean = False
    Public Flag_Sweep As Boolean = False

    ''' <summary>
    ''' Backup can make 26 ProgressUpdate calls when every optional step runs (labels 0 to 25), and
    ''' ProgressEndUpdate then shows "26 / 26".
    ''' </summary>
    Private Const PROGRESS_MAX As Integer = 26

    Private Sub Form_Backup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '辞書を作成
        Call InitMeasset(m_Measset)
        Call InitBasicset(m_Basicset)
        Call InitSequenceset(m_Sequenceset)
        Call InitCchkset(m_Cchkset)
        Call InitCompset(m_Compset)
        Call InitComp_limitset(m_Comp_limitset)
        Call InitElecset(m_Elecset)
        Call InitSysset(m_Sysset)
        Call InitIdn(m_Idn)
        Call InitIoset(m_Ioset)
        Call InitSweep(m_Sweep)

        'PANEL用に作成
        Call InitMeasset(m_MeassetPanel)
        Call InitBasicset(m_MeassetPanel)
        Call InitCchkset(m_MeassetPanel)
        Call InitCompset(m_MeassetPanel)
        Call InitComp_limitset(m_MeassetPanel)
        Call InitElecset(m_MeassetPanel)

        ' For models other than these three, the Sequence and Sweep boxes keep their designer
        ' state.
        If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            Call InitSequenceset(m_MeassetPanel)
            Cbx_Sequence.Checked = True
            Cbx_Sequence.Enabled = True
            If (Flag_Sweep = True) Then
                Cbx_Sweep.Checked = True
                Cbx_Sweep.Enabled = True
            Else
                Cbx_Sweep.Checked = False
                Cbx_Sweep.Enabled = False
            End If
        ElseIf (Model = _MODEL.SM7420) Then
            Cbx_Sequence.Checked = False
            Cbx_Sequence.Enabled = False
            Cbx_Sweep.Checked = False
            Cbx_Sweep.Enabled = False
        End If

        ' Headers are switched on for the whole session and switched off again in FormClosing.
        Form_MEAS.WriteDataAndLog(":HEAD ON")
    End Sub

    'BACKUP実行
    Private Sub Btn_backup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_backup.Click
        Dim filename As String = ""
        Dim tmp As String
        Dim idn As String = ""

        ' Option boxes and buttons stay disabled while the instrument is being read, so the
        ' selection cannot change halfway through a backup.
        Gbx_Option.Enabled = False
        Btn_backup.Enabled = False
        Btn_close.Enabled = False

        Form_MEAS.WriteDataAndLog(":HEAD ON")

        'ファイル名を作る
        'IDN(*IDN?)の値を取得
        Call GetValues(m_Idn)
        ' Commas in the identity reply become underscores, e.g. "X,Y,Z" gives "X_Y_Z", followed by
        ' "_" and the date as yyyy-MM-dd.
        idn = m_Idn.Item("*IDN?").Replace(",", "_")
        '現在の日付を取得して、年月日の形に変換
        tmp = (Date.Now.ToString("yyyy-MM-dd"))

        SaveFileDialog.Filter = "Backup (*.bak)|*.bak"
        SaveFileDialog.Title = My.Resources.Saveas

        SaveFileDialog.FileName = idn & "_" & tmp

        ' If the dialog is cancelled, nothing is read or written and the controls are simply
        ' re-enabled.
        If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            filename = SaveFileDialog.FileName
            Call Backup(filename)
            MsgBox(My.Resources.InfoBackupEnd)
        End If

        Gbx_Option.Enabled = True
        Btn_backup.Enabled = True
        Btn_close.Enabled = True
    End Sub

    '閉じる
    Private Sub Btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_close.Click
        Me.Close()
    End Sub

    Private Sub Form_Backup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Emptying every dictionary lets the Init methods add their keys again without
        ' duplicate-key exceptions the next time Load runs.
        m_Idn.Clear()
        m_Measset.Clear()
        m_Basicset.Clear()
        m_Sequenceset.Clear()
        m_Cchkset.Clear()
        m_Compset.Clear()
        m_Comp_limitset.Clear()
        m_Elecset.Clear()
        m_MeassetPanel.Clear()
        m_Sysset.Clear()
        m_Ioset.Clear()
        m_Sweep.Clear()

        Form_MEAS.WriteDataAndLog(":HEAD OFF")
    End Sub

    Public Sub VersionCheck()
        Dim main As Double = 0
        Dim validity As Boolean = False

        ' Takes the four characters after the first one of the version text; the text must be at
        ' least 5 characters long or Substring throws. Text that does not parse counts as 0, which
        ' clears every flag below.
        main = Variable.VersionMain.Substring(1, 4).StringToDouble(validity)
        If validity = False Then
            main = 0
        End If

        ' Worked example for a non-SM7420 model: main = 1.05 gives GOLogic True (≥ 1.04),
        ' RangeAutoTimeout True (1.05 ≤ x < 8) and Sweep False (below 1.1). main = 2.3 sets all
        ' three True.
        If (Model = _MODEL.SM7420) Then
            Flag_RangeAutoTimeout = False
            Flag_Sweep = False
            If main >= 1.02 Then
                Flag_GOLogic = True
            Else
                Flag_GOLogic = False
            End If
        Else
            ' From 9 upward, GO logic stays off only when the version equals one of the first five
            ' CustomOrderVersion entries.
            If main >= 9 Then
                If (main = CustomOrderVersion(0) Or main = CustomOrderVersion(1) Or main = CustomOrderVersion(2) Or main = CustomOrderVersion(3) Or main = CustomOrderVersion(4)) Then
                    Flag_GOLogic = False
                Else
                    Flag_GOLogic = True
                End If
            ElseIf main >= 1.04 Then
                Flag_GOLogic = True
            Else
                Flag_GOLogic = False
            End If

            If main >= 1.05 And main < 8 Then
                Flag_RangeAutoTimeout = True
            Else
                Flag_RangeAutoTimeout = False
            End If

            ' Sweep is enabled in two bands, 1.1 up to 2 and 2.1 up to 7. A version such as 2.05,
            ' or anything from 7 up, has no sweep.
            If main >= 1.1 And main < 2 Then
                Flag_Sweep = True
            ElseIf main >= 2.1 And main < 7 Then
                Flag_Sweep = True
            Else
                Flag_Sweep = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' SM7110 and SM7120 get one key without a channel. SM7420 gets four keys, e.g. ":VOLT? 1" to
    ''' ":VOLT? 4". Any other model adds nothing.
    ''' </summary>
    Private Sub ALL_ch(ByRef val As String, ByRef dic As Dictionary(Of String, String))
        ' Channel keys are only added here, so for an unknown model every ALL_ch call leaves the
        ' dictionary unchanged.
        If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            dic.Add(val, "")
        ElseIf (Model = _MODEL.SM7420) Then
            For i = 1 To 4
                dic.Add(val & " " & i.ValueToString("0"), "")
            Next
        End If
    End Sub
    Private Sub InitIdn(ByRef dic As Dictionary(Of String, String))
        dic.Add("*IDN?", "")
    End Sub

    ''' <summary>
    ''' The keys include ":MEAS:MODE?", so replaying this set with SetValues also restores the
    ''' measurement mode that the COMP step changes.
    ''' </summary>
    Public Sub InitBasicset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        dic.Add(":MEAS:MODE?", "")  '0
        dic.Add(":SPEE?", "")       '0

        Call ALL_ch(":VOLT?", dic)       '0-11
        Call ALL_ch(":RANG?", dic)       '0-11
        Call ALL_ch(":RANG:AUTO?", dic)  '0-11

        dic.Add(":DEL?", "")        '0
        dic.Add(":AVER?", "")       '0
        dic.Add(":AVER:COUN?", "")  '0
        dic.Add(":DISP:MODE?", "")  '0

        If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            dic.Add(":STOP:COND?", "")          '0
        ElseIf (Model = _MODEL.SM7420) Then
            dic.Add(":CCH?", "")          '0
        End If

    End Sub

    ''' <summary>
    ''' The ":RANG:AUTO:TIM?" key appears only when VersionCheck set Flag_RangeAutoTimeout before
    ''' the form loaded.
    ''' </summary>
    Public Sub InitMeasset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        dic.Add(":MEAS:FORM?", "")  '0
        dic.Add(":MEAS:DIG?", "")   '0
        dic.Add(":DISP:UPD?", "")   '0
        dic.Add(":TRIG?", "")       '0

        dic.Add(":CAL:AUTO?", "")   '0
        dic.Add(":CAL:TIME?", "")   '0

        If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            dic.Add(":VMOD?", "")          '0
            dic.Add(":VMOD:VOLT?", "")     '0
            dic.Add(":INT?", "")           '0
            dic.Add(":CHAR:LIM?", "")      '0
            dic.Add(":CHAR:LIM:CURR?", "") '0
        ElseIf (Model = _MODEL.SM7420) Then
            'No Support 
        End If

        If (Flag_RangeAutoTimeout = True) Then
            dic.Add(":RANG:AUTO:TIM?", "")    '0
        End If
    End Sub

    Public Sub InitSequenceset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        dic.Add(":SEQ:STAT?", "")    '0
        dic.Add(":SEQ:NUMB?", "")   '0
        ' Adds 12 keys in all: state, number, and ":SEQ:TIME? 0" through ":SEQ:TIME? 9".
        For data_line_num As Integer = 0 To 9
            dic.Add(":SEQ:TIME? " & data_line_num.ValueToString("0"), "")
        Next

    End Sub

    Public Sub InitCchkset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        Call ALL_ch(":CONT:FREQ?", dic)      '0-11
        Call ALL_ch(":CONT:WORK?", dic)      '0-11
        Call ALL_ch(":CONT:CABL?", dic)      '0-11
        Call ALL_ch(":CONT:DEL?", dic)       '0-11
        Call ALL_ch(":CONT:STAT?", dic)      '0-11
        Call ALL_ch(":CONT:LIM?", dic)       '0-11

        ' The SM7420 adds one extra key without a channel suffix after the per-channel keys.
        If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            'No Support 
        ElseIf (Model = _MODEL.SM7420) Then
            dic.Add(":CONT:SIGN?", "")  '0
        End If

    End Sub

    ''' <summary>
    ''' Only three keys, one per judgement (HI, IN, LO). Backup writes them at the end of the COMP
    ''' section.
    ''' </summary>
    Public Sub InitCompset(ByRef dic As Dictionary(Of String, String))
        dic.Add(":COMP:BEEP? HI", "")  '0
        dic.Add(":COMP:BEEP? IN", "")  '0
        dic.Add(":COMP:BEEP? LO", "")  '0

    End Sub
    ''' <summary>
    ''' Read again after every mode change in Mode_Limit, so its values always hold the limits of
    ''' the mode just selected.
    ''' </summary>
    Public Sub InitComp_limitset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        Call ALL_ch(":COMP:LIM?", dic)          '0-11
    End Sub

    Public Sub InitElecset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        Call ALL_ch(":ELEC:D1?", dic)   '0-11
        Call ALL_ch(":ELEC:D2?", dic)   '0-11
        Call ALL_ch(":ELEC:T?", dic)   '0-11
        Call ALL_ch(":ELEC:K?", dic)   '0-11
    End Sub

    Private Sub InitSysset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        dic.Add(":KEY:BEEP?", "")
        dic.Add(":SYST:KLOC?", "")
        dic.Add(":MEM:STAT?", "")
        dic.Add(":DISP:CONT?", "")
        dic.Add(":DISP:BACK?", "")
        dic.Add(":SYST:LFR?", "")

        If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            dic.Add(":VCH:STAT?", "")
            dic.Add(":VCH:LIM?", "")
            dic.Add(":DOUB?", "")
        ElseIf (Model = _MODEL.SM7420) Then
            dic.Add(":DAO?", "")
        End If

    End Sub
    Private Sub InitIoset(ByRef dic As Dictionary(Of String, String))
        '辞書に一組ずつ加える
        dic.Add(":IO:EDGE?", "")
        dic.Add(":IO:FILT:STAT?", "")
        dic.Add(":IO:FILT:TIME?", "")
        ' ":IO:GOL?" sits between the filter and EOM keys only when GO logic was enabled before
        ' the form loaded.
        If Flag_GOLogic Then
            dic.Add(":IO:GOL?", "")
        End If
        dic.Add(":IO:EOM:MODE?", "")
        dic.Add(":IO:EOM:PULS?", "")
    End Sub
    ''' <summary>
    ''' 1006 keys in all: 7 fixed ones plus ":SWE:LIST:DATA? 1" to "999". Each GetValues on this set
    ''' makes that many query round trips, and each SetValues makes that many writes, each followed
    ''' by an *OPC? wait.
    ''' </summary>
    Public Sub InitSweep(ByRef dic As Dictionary(Of String, String))
        dic.Add(":SWE:STAT?", "")
        dic.Add(":SWE:TIME:DEL?", "")
        dic.Add(":SWE:TIME:STEP?", "")
        dic.Add(":SWE:COMP:FAIL:STOP?", "")
        dic.Add(":SWE:COMP:FINE:AUTO?", "")
        dic.Add(":SWE:REV?", "")

        dic.Add(":SWE:LIST:COUN?", "")

        For data_line_num As Integer = 1 To 999
            dic.Add(":SWE:LIST:DATA? " & data_line_num.ValueToString("0"), "")
        Next
    End Sub

    'オブジェクトの内容をWriteする
    Public Sub SetValues(ByRef dic As Dictionary(Of String, String))
        Dim val_ary() As String = Nothing
        Dim max As Integer
        val_ary = dic.Values.ToArray
        max = val_ary.Length
        ' Waits for operation complete after every write, so the next setting is not sent until
        ' the previous one has been applied.
        For i = 1 To max
            Form_MEAS.WriteDataAndLog(val_ary(i - 1))
            Call CheckOpc()
        Next
    End Sub

    'オブジェクトにClaimの内容を格納
    Public Sub GetValues(ByRef dic As Dictionary(Of String, String))
        Dim key_ary() As String = Nothing
        Dim ret_val As String = ""

        ' The keys are copied to an array first, because assigning dic.Item inside a loop over
        ' dic.Keys itself would change the collection while it is being enumerated.
        key_ary = dic.Keys.ToArray
        'キーの文字列を取得して繰り返す
        Dim max As Integer = key_ary.Length
        For i = 1 To max
            'キーを使って、コマンド発行、値を変数に格納
            Form_MEAS.WriteReadDataAndLog(key_ary(i - 1), ret_val, TimeoutDefault, True)
            dic.Item(key_ary(i - 1)) = ret_val
        Next
    End Sub

    ''' <summary>
    ''' ' ディクショナリーをWriteする
    ''' </summary>
    ''' <param name="dic"></param>
    ''' <remarks></remarks>
    Private Sub WriteValues(ByRef dic As Dictionary(Of String, String), ByVal fp As System.IO.StreamWriter)
        Dim val_ary() As String = Nothing
        Dim max As Integer
        val_ary = dic.Values.ToArray
        max = val_ary.Length
        For i = 1 To max
            fp.Write(val_ary(i - 1) & vbCrLf)
        Next
    End Sub

    Private Sub Backup(ByVal filename As String)
        Dim panelLoaded As Boolean = False
        Dim ret_val As String = ""

        Dim progress As Integer = 0

        Call ProgressUpdate(progress)

        'ファイルオープン
        Dim fp As New System.IO.StreamWriter(filename, False,
                     System.Text.Encoding.GetEncoding("shift_jis"))

        ' No line break follows the "#", so the identity reply read in Btn_backup_Click completes
        ' the first line, e.g. "#X,Y,Z".
        fp.Write("#")

        '#*IDN X,XXXX,XXX,X.XXB
        Call WriteValues(m_Idn, fp)

        'MEAS系 
        Call GetValues(m_Measset)
        Call ProgressUpdate(progress)   '1

        '#[BASIC Setting]
        'BASIC系 
        Call GetValues(m_Basicset)
        Call ProgressUpdate(progress)   '2
        'C.CHK系 
        Call GetValues(m_Cchkset)
        Call ProgressUpdate(progress)   '3
        'COMP系 
        Call GetValues(m_Compset)
        Call ProgressUpdate(progress)   '4
        'COMP_LIMIT系
        Call GetValues(m_Comp_limitset)
        Call ProgressUpdate(progress)   '5
        'ELEC系 
        Call GetValues(m_Elecset)
        Call ProgressUpdate(progress)   '6
        'SEQ系 SWEEP系
        If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            Call GetValues(m_Sequenceset)
            Call ProgressUpdate(progress)   '7
            If (Flag_Sweep = True) Then
                Call GetValues(m_Sweep)
                Call ProgressUpdate(progress)   '8
            End If
        End If

        'PANEL系 
        If Cbx_Panel.Checked = True Then
            ' Checks panel slots 1 to 10. Only a reply of exactly "1" counts as a stored panel.
            For i = 1 To 10
                Form_MEAS.WriteReadDataAndLog(":PAN:SAVE? " & i.ToString, ret_val, TimeoutDefault, True) 'Panel Exist?
                If (ret_val = "1") Then
                    Form_MEAS.WriteDataAndLog(":PAN:LOAD " & i.ToString) 'Panel Load
                    ' The header uses a two-digit slot number (panel 3 gives "#[PANEL]03"), while
                    ' the commands use the plain number.
                    fp.Write("#[PANEL]" & i.ToString("00") & "----------------------------------------" & vbCrLf)
                    Call GetValues(m_MeassetPanel)
                    Call WriteValues(m_MeassetPanel, fp)
                    ' A ":PANEL:SAVE n" line follows the panel's settings, so replaying the file
                    ' stores those settings in the same slot. The reply to the name query follows.
                    fp.Write(":PANEL:SAVE " & i.ToString & vbCrLf)
                    Form_MEAS.WriteReadDataAndLog(":PAN:NAME? " & i.ToString & vbCrLf, ret_val, TimeoutDefault, True)
                    fp.Write(ret_val & vbCrLf)
                    ' panelLoaded becomes True when at least one panel was loaded, which is the case
                    ' where the live settings must be restored.
                    panelLoaded = True
                End If
            Next
        End If
        Call ProgressUpdate(progress)   '9

        ' The restore runs only if a panel was loaded, so the instrument returns to the settings
        ' read at the start.
        If (panelLoaded = True) Then
            'MEAS系
            Call SetValues(m_Measset)
            Call ProgressUpdate(progress)   '10

            'C.CHK系 
            Call SetValues(m_Cchkset)
            Call ProgressUpdate(progress)   '11
            'COMP系 
            Call SetValues(m_Compset)
            Call ProgressUpdate(progress)   '12
            'COMP_LIMIT系 
            Call SetValues(m_Comp_limitset)
            Call ProgressUpdate(progress)   '13
            'ELEC系 
            Call SetValues(m_Elecset)
            Call ProgressUpdate(progress)   '14
            'SEQ系 Sweep系 
            If (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
                Call SetValues(m_Sequenceset)
                Call ProgressUpdate(progress)   '15
                If (Flag_Sweep = True) Then
                    Call SetValues(m_Sweep)
                    Call ProgressUpdate(progress)   '16
                End If
            ElseIf (Model = _MODEL.SM7420) Then
            End If
            'BASIC系(Sweepのため順番不可)
            Call SetValues(m_Basicset)
        End If

        Call ProgressUpdate(progress)   '17
        'COMP系をバックアップ 
        '#[COMP Setting]
        If (Cbx_Comp.Checked = True) Then
            fp.Write("#[COMP]----------------------------------------" & vbCrLf)

            Form_MEAS.WriteDataAndLog(":MEAS:MODE R")
            Call Mode_Limit(fp)
            Form_MEAS.WriteDataAndLog(":MEAS:MODE A")
            Call Mode_Limit(fp)
            Form_MEAS.WriteDataAndLog(":MEAS:MODE RS")
            Call Mode_Limit(fp)
            Form_MEAS.WriteDataAndLog(":MEAS:MODE RV")
            Call Mode_Limit(fp)
            Form_MEAS.WriteDataAndLog(":MEAS:MODE RL")
            Call Mode_Limit(fp)


            ' Writes the beep settings read at the start, not re-read after the mode changes.
            Call WriteValues(m_Compset, fp)
        End If

        Call ProgressUpdate(progress)   '18

        '#[SWEEP系] 辞書を「書く」とともに辞書に内容を「取得」する
        Call SetValues(m_Basicset)
        '->Sweep処理でModeが可変するため
        If (Cbx_Sweep.Checked = True) Then
            fp.Write("#[Sweep]----------------------------------------" & vbCrLf)
            ' Sweep values are read again here, after the restore, regardless of the earlier read
            ' in this method.
            Call GetValues(m_Sweep)
            Call WriteValues(m_Sweep, fp)
            ' The two auto-list replies follow the sweep list on lines with the same leading "#"
            ' as the section headers, unlike the setting lines.
            Call SweepAutoSet(fp)
        End If

        Call ProgressUpdate(progress)   '19

        '#[Basic]系
        If (Cbx_Basic.Checked = True) Then
            fp.Write("#[Basic]----------------------------------------" & vbCrLf)
            Call WriteValues(m_Basicset, fp)
        End If

        Call ProgressUpdate(progress)   '20

        '#[MEAS]
        If (Cbx_Meas.Checked = True) Then
            fp.Write("#[MEAS]----------------------------------------" & vbCrLf)
            Call WriteValues(m_Measset, fp)
        End If

        Call ProgressUpdate(progress)   '21

        If (Cbx_Sequence.Checked = True) Then
            fp.Write("#[Sequence]----------------------------------------" & vbCrLf)
            ' m_Sequenceset is filled only for SM7110 and SM7120. For SM7420 this box is unchecked
            ' and disabled.
            Call WriteValues(m_Sequenceset, fp)
        End If

        Call ProgressUpdate(progress)   '22

        '#[C.CHK]
        If (Cbx_Cchk.Checked = True) Then
            fp.Write("#[C.CHK]----------------------------------------" & vbCrLf)
            Call WriteValues(m_Cchkset, fp)
        End If

        Call ProgressUpdate(progress)   '23

        '#[ELEC]
        If (Cbx_Elec.Checked = True) Then
            fp.Write("#[ELEC]----------------------------------------" & vbCrLf)
            Call WriteValues(m_Elecset, fp)
        End If

        Call ProgressUpdate(progress)   '24

        '#[SYS]
        If (Cbx_Sys.Checked = True) Then
            fp.Write("#[SYS]----------------------------------------" & vbCrLf)
            ' The system and I/O sets are read only when their box is checked, just before they
            ' are written; no other step in Backup touches them.
            Call GetValues(m_Sysset)
            Call WriteValues(m_Sysset, fp)
        End If

        Call ProgressUpdate(progress)   '25

        '#[I/O]
        If (Cbx_Io.Checked = True) Then
            fp.Write("#[I/O]----------------------------------------" & vbCrLf)
            Call GetValues(m_Ioset)
            Call WriteValues(m_Ioset, fp)
        End If

        ' Jumps the label to "26 / 26" even when skipped optional steps left the counter lower.
        Call ProgressEndUpdate()

        '閉じる
        fp.Close()

    End Sub
    Private Sub Mode_Limit(ByVal fp As System.IO.StreamWriter)
        Dim mode As String = ""
        ' The mode reply is written as its own line just before the limits, so each block of
        ' limits in the file is preceded by the mode it belongs to.
        Form_MEAS.WriteReadDataAndLog(":MEAS:MODE? ", mode, TimeoutDefault, True)
        fp.Write(mode & vbCrLf)

        Call GetValues(m_Comp_limitset)
        Call WriteValues(m_Comp_limitset, fp)
    End Sub

    ''' <summary>
    ''' Shows the current count and then increments it, so the first call displays "0 / 26". At or
    ''' above the maximum, it shows "26 / 26" and no longer increments.
    ''' </summary>
    Private Sub ProgressUpdate(ByRef progress As Integer)
        If progress >= PROGRESS_MAX Then
            Me.LabelProgress.Text = PROGRESS_MAX.ToString & " / " & PROGRESS_MAX.ToString
        Else
            Me.LabelProgress.Text = progress.ToString & " / " & PROGRESS_MAX.ToString
            progress += 1
        End If
        ' Refresh repaints the label immediately, because the backup runs on the UI thread and
        ' would otherwise not update it until the handler returns.
        Me.Refresh()
    End Sub

    Private Sub ProgressEndUpdate()
        ' The constant is passed ByRef, so Visual Basic passes a temporary copy; the count reaches
        ' the maximum branch and only the label changes.
        Call ProgressUpdate(PROGRESS_MAX)
    End Sub
    Private Sub SweepAutoSet(ByVal fp As System.IO.StreamWriter)
        Dim ret As String = ""
        Form_MEAS.WriteReadDataAndLog(":SWEep:AUTOlist:STEP?", ret, TimeoutDefault, True)
        fp.Write("#AUTO SET(" & ret & ")" & vbCrLf)
        Form_MEAS.WriteReadDataAndLog(":SWEep:AUTOlist:NUMBer?", ret, TimeoutDefault, True)
        fp.Write("#AUTO SET(" & ret & ")" & vbCrLf)
    End Sub

    Public Function CheckOpc() As Boolean
        Dim value As String = ""
        ' Returns whatever WriteReadDataAndLog reports for "*OPC?" with a 60000 timeout; the reply
        ' text itself is discarded.
        Return Form_MEAS.WriteReadDataAndLog("*OPC?", value, 60000, True)
    End Function

    Private Sub Cbx_meas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Meas.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_Sequence_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Sequence.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_COMP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Comp.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_CCHK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Cchk.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_basic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Basic.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_sys_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Sys.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_panel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Panel.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_io_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Io.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub Cbx_ELEC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Elec.CheckedChanged
        Call CheckCbx()
    End Sub

    Private Sub CheckCbx()
        ' Backup is possible only while at least one of the ten option boxes is checked. Each
        ' box's CheckedChanged handler calls this method.
        Btn_backup.Enabled =
             (Cbx_Meas.Checked = True) Or
             (Cbx_Sys.Checked = True) Or
             (Cbx_Io.Checked = True) Or
             (Cbx_Panel.Checked = True) Or
             (Cbx_Sequence.Checked = True) Or
             (Cbx_Comp.Checked = True) Or
             (Cbx_Cchk.Checked = True) Or
             (Cbx_Basic.Checked = True) Or
             (Cbx_Elec.Checked = True) Or
             (Cbx_Sweep.Checked = True)
    End Sub

    Private Sub Cbx_Sweep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Sweep.CheckedChanged
        Call CheckCbx()
    End Sub
End Class

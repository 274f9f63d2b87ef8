' Restores instrument settings from a backup file that the user picks, reading it as shift_jis
' text. Button1 takes the file name and CheckOption scans the file for section tags, enabling and
' checking one checkbox per tag found, while CheckCbx keeps the restore button enabled only while
' an enabled box is checked. Btn_restore_Click confirms, locks the controls and runs Restore,
' which sends the command lines of the checked sections through Form_MEAS.WriteDataAndLog and
' calls Form_Backup.CheckOpc after each one. When the panel box is checked, the group dictionaries
' are passed to Form_Backup.GetValues before the file is sent and to SetValues afterwards for the
' groups left unchecked. flag_err_file carries a failure from Restore back to the click handler.
Imports System.IO
Imports System.Text

Public Class Btn_file

#Region " define "

#Region " 変数 "

    ''' <summary>
    ''' One dictionary per setting group, filled by the Form_Backup Init methods on load and emptied
    ''' on close; Restore passes them to GetValues and SetValues only while the panel box is
    ''' checked.
    ''' </summary>
    Private m_Measset As New Dictionary(Of String, String)
    Private m_Basicset As New Dictionary(Of String, String)
    Private m_Sequenceset As New Dictionary(Of String, String)
    Private m_Cchkset As New Dictionary(Of String, String)
    Private m_Compset As New Dictionary(Of String, String)
    Private m_Comp_limitset As New Dictionary(Of String, String)
    Private m_Elecset As New Dictionary(Of String, String)
    Private m_Sweep As New Dictionary(Of String, String)

    ''' <summary>
    ''' Set to True by Restore when the file header is rejected or the final CheckOpc fails; the
    ''' click handler reads it and then resets it to False after every run.
    ''' </summary>
    Private flag_err_file As Boolean = False

#End Region

#End Region

#Region "Form_Restore_Load"
    ''' <summary>
    ''' Every checkbox starts disabled and unchecked, so nothing can be chosen until a file has been
    ''' picked and scanned by CheckOption.
    ''' </summary>
    Private Sub Form_Restore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Form_Backup.InitMeasset(m_Measset)
        Form_Backup.InitBasicset(m_Basicset)
        Form_Backup.InitSequenceset(m_Sequenceset)
        Form_Backup.InitCchkset(m_Cchkset)
        Form_Backup.InitCompset(m_Compset)
        Form_Backup.InitComp_limitset(m_Comp_limitset)
        Form_Backup.InitElecset(m_Elecset)
        Form_Backup.InitSweep(m_Sweep)

        Me.Tbx_filename.Clear()

        'チェックボックスEnable:無効、Checked:無選択
        Me.Cbx_Basic.Enabled = False
        Me.Cbx_Sequence.Enabled = False
        Me.Cbx_Meas.Enabled = False
        Me.Cbx_Cchk.Enabled = False
        Me.Cbx_Comp.Enabled = False
        Me.Cbx_Elec.Enabled = False
        Me.Cbx_Sys.Enabled = False
        Me.Cbx_Io.Enabled = False
        Me.Cbx_Panel.Enabled = False
        Me.Cbx_Sweep.Enabled = False

        Me.Cbx_Basic.Checked = False
        Me.Cbx_Sequence.Checked = False
        Me.Cbx_Meas.Checked = False
        Me.Cbx_Cchk.Checked = False
        Me.Cbx_Comp.Checked = False
        Me.Cbx_Elec.Checked = False
        Me.Cbx_Sys.Checked = False
        Me.Cbx_Io.Checked = False
        Me.Cbx_Panel.Checked = False
        Me.Cbx_Sweep.Checked = False

    End Sub
#End Region

#Region "Btn_close"
    Private Sub Btn_close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_close.Click
        Me.Close()
    End Sub

#End Region

#Region "FormClose"
    Private Sub Form_Restore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.m_Measset.Clear()
        Me.m_Basicset.Clear()
        Me.m_Sequenceset.Clear()
        Me.m_Cchkset.Clear()
        Me.m_Compset.Clear()
        Me.m_Comp_limitset.Clear()
        Me.m_Elecset.Clear()
        Me.m_Sweep.Clear()

    End Sub
#End Region

#Region "Button_restore"
    Private Sub Btn_restore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_restore.Click

        ' Button2 (Cancel) is the default, so pressing Enter alone does not start a restore.
        If MessageBox.Show(My.Resources.InfoRestoreCheck, My.Resources.StrCheck, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.OK Then

            'Sweep選択されているのに、Basic, Sequenceが選択されていない場合.
            'Basic, Sequenceが選択されているのに、Sweepが選択されていない場合.
            Dim flag_all As Boolean = Me.Cbx_Basic.Checked And Me.Cbx_Sequence.Checked And Me.Cbx_Sweep.Checked
            ' flag_all means Basic, Sequence and Sweep are all checked, and flag_none means none of
            ' them is. Any mix asks for a second confirmation when the sweep option exists. Cancel
            ' leaves before anything is sent.
            Dim flag_none As Boolean = Not Me.Cbx_Basic.Checked And Not Me.Cbx_Sequence.Checked And Not Me.Cbx_Sweep.Checked
            'Sweep, Basic, Sequenceに差異がある場合は確認する
            If Not (flag_all Or flag_none) AndAlso Form_Backup.Flag_Sweep Then
                If MessageBox.Show(My.Resources.InfoRestoreCheck2 & vbCrLf & My.Resources.InfoRestoreBasic & vbCrLf & My.Resources.InfoRestoreSeq & vbCrLf & My.Resources.InfoRestoreSweep, My.Resources.StrCheck, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

            End If

            ' Restore runs on the UI thread; the group box and all buttons stay disabled until it
            ' returns, so options cannot change and no second restore or file pick can start
            ' midway.
            Me.GroupBox1.Enabled = False
            Me.Btn_close.Enabled = False
            Me.Btn_restore.Enabled = False
            Me.Button1.Enabled = False
            Call Restore()
            Me.GroupBox1.Enabled = True
            Me.Btn_close.Enabled = True
            Me.Btn_restore.Enabled = True
            Me.Button1.Enabled = True

            ' The completion message appears only when Restore neither rejected the file nor
            ' failed its final check.
            If flag_err_file = False Then
                MsgBox(My.Resources.InfoRestoreEnd)
            End If
            flag_err_file = False

        End If

    End Sub
#End Region

#Region "Button1"
    ''' <summary>
    ''' Only .bak files are offered. On OK, CheckOption re-reads the chosen file to set the
    ''' checkboxes; Cancel leaves the earlier file name and boxes as they were.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        'バックアップファイル選択
        Me.OpenFileDialog.Filter = "Backup (*.bak)|*.bak"
        Me.OpenFileDialog.Title = My.Resources.Restore

        If Me.OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.Tbx_filename.Text = Me.OpenFileDialog.FileName
            Call CheckOption()
        End If
    End Sub
#End Region

#Region "Restore"
    ''' <summary>
    ''' Reads the file twice: the first pass only counts lines for the progress maximum, and the
    ''' second sends commands. In the second pass a line containing '#' starts a section and sets
    ''' flag to whether that section's box is checked, and only lines beginning with ':' are sent
    ''' while flag is True. :HEAD ON is sent before the header check and :HEAD OFF at the end, so
    ''' both go out even for a rejected file.
    ''' </summary>
    Private Sub Restore()

        Dim line As String = ""
        Dim sp_str() As String
        Dim flag As Boolean = False
        Dim strmR As StreamReader
        Dim c As Integer = 0
        Dim prog As Integer = 0
        Dim prog_max As Integer = 0

        Call Form_MEAS.WriteDataAndLog(":HEAD ON")

        '総行数を数える
        strmR = New StreamReader(Me.Tbx_filename.Text, System.Text.Encoding.GetEncoding("shift_jis"))
        ' Example: a 120-line file gives prog_max 120. The first call shows 0 / 120, the header
        ' line below is read without an update, the other 119 lines show 1 / 120 through 119 /
        ' 120, and ProgressEndUpdate then shows 120 / 120.
        While strmR.Peek() > -1
            line = strmR.ReadLine()
            c += 1
        End While
        strmR.Close()
        prog_max = c
        Call ProgressUpdate(prog, prog_max)

        strmR = New StreamReader(Me.Tbx_filename.Text, System.Text.Encoding.GetEncoding("shift_jis"))

        ' For an empty file ReadLine returns Nothing and Split yields one empty field, so the
        ' header test fails and the file is rejected.
        line = strmR.ReadLine()
        sp_str = Split(line, ",")
        ' The first line must be a "#BRILAVEL" header whose second field names the model that
        ' matches Variable.Model (0, 1 or 2). For any other file, no command is sent, the error
        ' message is shown and flag_err_file stops the completion message.
        If sp_str(0) = "#BRILAVEL" AndAlso sp_str.Length > 1 AndAlso ((sp_str(1) = "SM7420" And Variable.Model = Variable._MODEL.SM7420) Or _
                                     (sp_str(1) = "SM7110" And Variable.Model = Variable._MODEL.SM7110) Or _
                                     (sp_str(1) = "SM7120" And Variable.Model = Variable._MODEL.SM7120)) Then
            ' These GetValues calls come before any command from the file is sent.
            If Me.Cbx_Panel.Checked Then
                Call Form_Backup.GetValues(m_Measset)
                Call Form_Backup.GetValues(m_Basicset)
                ' Only SM7110 and SM7120 have Sequence and Sweep groups to snapshot.
                If Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120 Then
                    Call Form_Backup.GetValues(m_Sequenceset)
                    If Form_Backup.Flag_Sweep = True Then
                        Call Form_Backup.GetValues(m_Sweep)
                    End If

                ElseIf Variable.Model = Variable._MODEL.SM7420 Then

                End If
                ' These four groups are collected for every model, unlike Sequence and Sweep.
                Call Form_Backup.GetValues(m_Cchkset)
                Call Form_Backup.GetValues(m_Compset)
                Call Form_Backup.GetValues(m_Comp_limitset)
                Call Form_Backup.GetValues(m_Elecset)
            End If

            Do Until strmR.Peek() <= -1
                line = strmR.ReadLine()
                ' A '#' anywhere in the line makes it a section tag. A tag for an unchecked or
                ' unknown section clears flag, so its lines are skipped until the next tag that
                ' matches a checked box.
                If line.IndexOf("#") >= 0 Then
                    ' On entering the panel section, sweep is switched off first when the sweep
                    ' option exists.
                    If line.IndexOf("#[PANEL]") >= 0 And Me.Cbx_Panel.Checked Then
                        flag = True
                        If Form_Backup.Flag_Sweep = True Then
                            Call Form_MEAS.WriteDataAndLog(":SWE:STAT OFF")
                        End If
                    ElseIf line.IndexOf("#[Basic]") >= 0 And Me.Cbx_Basic.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[MEAS]") >= 0 And Me.Cbx_Meas.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[Sequence]") >= 0 And Me.Cbx_Sequence.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[C.CHK]") >= 0 And Me.Cbx_Cchk.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[COMP]") >= 0 And Me.Cbx_Comp.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[ELEC]") >= 0 And Me.Cbx_Elec.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[SYS]") >= 0 And Me.Cbx_Sys.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[I/O]") >= 0 And Me.Cbx_Io.Checked Then
                        flag = True
                    ElseIf line.IndexOf("#[Sweep]") >= 0 And Me.Cbx_Sweep.Checked Then
                        ' A sweep section is skipped when the sweep option is absent, even if its
                        ' box is checked.
                        If Form_Backup.Flag_Sweep = True Then
                            flag = True
                        Else
                            flag = False
                        End If
                    Else
                        flag = False
                    End If
                ElseIf flag AndAlso line.IndexOf(":") = 0 Then
                    ' Each :SPEED line is preceded by a fixed range command in the form the
                    ' connected model takes; for a model outside the three, no range command is
                    ' added.
                    If line.IndexOf(":SPEED") = 0 Then
                        If Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120 Then
                            ' The :RANGE command is written before the :SPEED line itself. SM7420
                            ' takes the two-argument form.
                            Call Form_MEAS.WriteDataAndLog(":RANGE 20nA")
                        ElseIf Variable.Model = Variable._MODEL.SM7420 Then
                            Call Form_MEAS.WriteDataAndLog(":RANGE 0,20nA")
                        End If
                    End If
                    ' :DISPLAY:MODE is sent only when CheckSweepMode accepts it, provided sweep
                    ' exists. Auto-range timeout and GO logic lines are dropped unless the
                    ' matching Form_Backup option flag is True. Every other command line is sent
                    ' verbatim.
                    If line.IndexOf(":DISPLAY:MODE") = 0 Then
                        If Form_Backup.Flag_Sweep = True Then
                            Call CheckSweepMode(line)
                        Else
                            Call Form_MEAS.WriteDataAndLog(line)
                        End If
                    ElseIf line.IndexOf(":RANGE:AUTO:TIMEOUT") = 0 Then
                        If Form_Backup.Flag_RangeAutoTimeout = True Then
                            Call Form_MEAS.WriteDataAndLog(line)
                        End If
                    ElseIf line.IndexOf(":IO:GOLOGIC") = 0 Then
                        If Form_Backup.Flag_GOLogic = True Then
                            Call Form_MEAS.WriteDataAndLog(line)
                        End If
                    Else
                        Call Form_MEAS.WriteDataAndLog(line)
                    End If
                    ' CheckOpc runs after each command line; its result is ignored here, and only
                    ' the call after :HEAD OFF decides success.
                    Call Form_Backup.CheckOpc()
                End If
                ' Progress advances once per line read, whether or not the line was sent.
                Call ProgressUpdate(prog, prog_max)
            Loop
        Else
            MsgBox(My.Resources.ErrBackupfile)
            flag_err_file = True
        End If
        strmR.Close()

        ' Re-apply the snapshots of unchecked groups, which were taken only for an accepted file.
        ' Sweep comes before Basic because RestoreBasic routes :DISPLAY:MODE through
        ' CheckSweepMode, and that queries the sweep state.
        If Me.Cbx_Panel.Checked And Not flag_err_file Then
            If (Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120) And Not Me.Cbx_Sweep.Checked Then
                If Form_Backup.Flag_Sweep = True Then
                    Call Form_Backup.SetValues(m_Sweep)
                End If
            ElseIf Variable.Model = Variable._MODEL.SM7420 Then

            End If
            If Not Me.Cbx_Meas.Checked Then
                Call Form_Backup.SetValues(m_Measset)
            End If

            If (Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120) And Not Me.Cbx_Sequence.Checked Then
                Call Form_Backup.SetValues(m_Sequenceset)
            End If

            If Not Me.Cbx_Basic.Checked Then
                Call Me.RestoreBasic(m_Basicset)
            End If

            ' One checkbox covers both compare dictionaries, so they are restored together.
            If Not Me.Cbx_Cchk.Checked Then
                Call Form_Backup.SetValues(m_Cchkset)
            End If
            If Not Me.Cbx_Comp.Checked Then
                Call Form_Backup.SetValues(m_Compset)
                Call Form_Backup.SetValues(m_Comp_limitset)
            End If
            If Not Me.Cbx_Elec.Checked Then
                Call Form_Backup.SetValues(m_Elecset)
            End If

        End If

        ' Shows max / max even when the loop never ran because the file was rejected.
        Call ProgressEndUpdate(prog_max)

        Call Form_MEAS.WriteDataAndLog(":HEAD OFF")
        ' SyncSMset runs only when the last CheckOpc succeeds. Otherwise an error box is shown and
        ' flag_err_file stops the completion message.
        If Form_Backup.CheckOpc() Then
            Call Form_MEAS.SyncSMset()
        Else
            MessageBox.Show("Setting Restore Error")
            flag_err_file = True
        End If

    End Sub

    ''' <summary>
    ''' Shows progress / progressMax and advances the caller's counter through ByRef. Once the
    ''' counter reaches the maximum it stops growing and the label stays at max / max; for an empty
    ''' file both are 0 and the label reads 0 / 0. Me.Refresh repaints the form so the label changes
    ''' while Restore holds the UI thread.
    ''' </summary>
    Private Sub ProgressUpdate(ByRef progress As Integer, ByVal progressMax As Integer)
        If progress >= progressMax Then
            LabelProgress.Text = progressMax.ToString & " / " & progressMax.ToString
        Else
            LabelProgress.Text = progress.ToString & " / " & progressMax.ToString
            progress += 1
        End If

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Passing progressMax as the counter always takes the first branch of ProgressUpdate, so the
    ''' label reads max / max and no increment happens.
    ''' </summary>
    Private Sub ProgressEndUpdate(ByVal progressMax As Integer)
        Call ProgressUpdate(progressMax, progressMax)
    End Sub

    ''' <summary>
    ''' Sends each saved Basic value in the order dic.Values returns them, filtering :DISPLAY:MODE
    ''' through CheckSweepMode when sweep exists, just as the file loop does. The index runs from 1
    ''' to Length and reads element i - 1, so an empty dictionary sends nothing.
    ''' </summary>
    Private Sub RestoreBasic(ByRef dic As Dictionary(Of String, String))
        Dim SetValueArray() As String = Nothing
        SetValueArray = dic.Values.ToArray

        For i As Integer = 1 To SetValueArray.Length
            If SetValueArray(i - 1).IndexOf(":DISPLAY:MODE") = 0 Then
                If Form_Backup.Flag_Sweep = True Then
                    Call CheckSweepMode(SetValueArray(i - 1))
                Else
                    Call Form_MEAS.WriteDataAndLog(SetValueArray(i - 1))
                End If
            Else
                Call Form_MEAS.WriteDataAndLog(SetValueArray(i - 1))
            End If
        Next

    End Sub

    ''' <summary>
    ''' cmd is expected as "header argument". With fewer than two space-separated parts nothing is
    ''' sent. If the reply contains OFF, only NORMAL or SEQUENCE modes are sent. Any other reply,
    ''' including an empty one, lets only SWPLIST or SWPNORM through.
    ''' </summary>
    Private Sub CheckSweepMode(ByRef cmd As String)

        Dim readLine As String = ""
        Dim sp_str() As String

        ' Example: ":DISPLAY:MODE NORMAL" splits into two parts, and sp_str(1) is "NORMAL". A line
        ' without a space gives one part and is dropped.
        sp_str = cmd.Split(" "c)
        If sp_str.Count >= 2 Then
            ' The sweep state is queried again for every display-mode line, so a sweep state sent
            ' earlier in the same restore is taken into account.
            Call Form_MEAS.WriteReadDataAndLog(":SWE:STAT?", readLine, 60000L, True)
            If readLine.IndexOf("OFF") >= 0 Then
                ' Matching is by substring. With an OFF reply, "NORMAL" passes. With any other
                ' reply the same line is dropped, because "NORMAL" contains neither SWPLIST nor
                ' SWPNORM.
                If sp_str(1).IndexOf("NORMAL") >= 0 Or _
                   sp_str(1).IndexOf("SEQUENCE") >= 0 Then
                    Call Form_MEAS.WriteDataAndLog(cmd)
                End If
            Else
                If sp_str(1).IndexOf("SWPLIST") >= 0 Or _
                    sp_str(1).IndexOf("SWPNORM") >= 0 Then
                    Call Form_MEAS.WriteDataAndLog(cmd)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any line that contains a section tag enables and checks its box. The file header is not
    ''' tested here, so a file that Restore later rejects can still enable boxes. The sweep box is
    ''' offered only when Form_Backup.Flag_Sweep is True.
    ''' </summary>
    Private Sub CheckOption()
        Dim line As String = ""
        Dim strmR As StreamReader

        'バックアップファイルからオプション情報を取得
        strmR = New StreamReader(Me.Tbx_filename.Text, System.Text.Encoding.GetEncoding("shift_jis"))

        ' Clearing every box before the scan drops the choices left from a previous file. Each
        ' Checked change also raises CheckCbx, so the restore button follows the boxes as they are
        ' reset and set.
        Me.Cbx_Basic.Enabled = False
        Me.Cbx_Sequence.Enabled = False
        Me.Cbx_Meas.Enabled = False
        Me.Cbx_Sweep.Enabled = False
        Me.Cbx_Cchk.Enabled = False
        Me.Cbx_Comp.Enabled = False
        Me.Cbx_Elec.Enabled = False
        Me.Cbx_Sys.Enabled = False
        Me.Cbx_Io.Enabled = False
        Me.Cbx_Panel.Enabled = False

        Me.Cbx_Basic.Checked = False
        Me.Cbx_Sequence.Checked = False
        Me.Cbx_Meas.Checked = False
        Me.Cbx_Sweep.Checked = False
        Me.Cbx_Cchk.Checked = False
        Me.Cbx_Comp.Checked = False
        Me.Cbx_Elec.Checked = False
        Me.Cbx_Sys.Checked = False
        Me.Cbx_Io.Checked = False
        Me.Cbx_Panel.Checked = False

        Do Until strmR.Peek() <= -1
            line = strmR.ReadLine()

            If line.IndexOf("#[PANEL]") >= 0 Then
                Me.Cbx_Panel.Enabled = True
                Me.Cbx_Panel.Checked = True
            ElseIf line.IndexOf("#[Basic]") >= 0 Then
                Me.Cbx_Basic.Enabled = True
                Me.Cbx_Basic.Checked = True
            ElseIf line.IndexOf("#[Sequence]") >= 0 Then
                Me.Cbx_Sequence.Enabled = True
                Me.Cbx_Sequence.Checked = True
            ElseIf line.IndexOf("#[MEAS]") >= 0 Then
                Me.Cbx_Meas.Enabled = True
                Me.Cbx_Meas.Checked = True
            ElseIf line.IndexOf("#[C.CHK]") >= 0 Then
                Me.Cbx_Cchk.Enabled = True
                Me.Cbx_Cchk.Checked = True
            ElseIf line.IndexOf("#[COMP]") >= 0 Then
                Me.Cbx_Comp.Enabled = True
                Me.Cbx_Comp.Checked = True
            ElseIf line.IndexOf("#[ELEC]") >= 0 Then
                Me.Cbx_Elec.Enabled = True
                Me.Cbx_Elec.Checked = True
            ElseIf line.IndexOf("#[SYS]") >= 0 Then
                Me.Cbx_Sys.Enabled = True
                Me.Cbx_Sys.Checked = True
            ElseIf line.IndexOf("#[I/O]") >= 0 Then
                Me.Cbx_Io.Enabled = True
                Me.Cbx_Io.Checked = True
            ElseIf line.IndexOf("#[Sweep]") >= 0 AndAlso Form_Backup.Flag_Sweep = True Then
                Me.Cbx_Sweep.Enabled = True
                Me.Cbx_Sweep.Checked = True
            End If
        Loop

        strmR.Close()

    End Sub

#End Region

#Region "CheckBox event"
    ''' <summary>
    ''' Every checkbox change goes through CheckCbx, so the restore button always reflects the
    ''' current set of boxes.
    ''' </summary>
    Private Sub Cbx_meas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Meas.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_sys_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Sys.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_panel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Panel.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_io_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Io.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_keylock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call CheckCbx()
    End Sub

    Private Sub Cbx_basic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Basic.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_Sequence_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Sequence.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_CCHK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Cchk.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_COMP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Comp.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_ELEC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbx_Elec.CheckedChanged
        Call CheckCbx()
    End Sub
    Private Sub Cbx_Sweep_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_Sweep.CheckedChanged
        Call CheckCbx()
    End Sub

    ''' <summary>
    ''' A box counts only when it is both checked and enabled. Example: after a file with only MEAS
    ''' and SYS sections is scanned, unchecking both boxes disables restore, because every other box
    ''' is disabled and unchecked.
    ''' </summary>
    Private Sub CheckCbx()
        Me.Btn_restore.Enabled = (Me.Cbx_Meas.Checked And Me.Cbx_Meas.Enabled) Or _
                                 (Me.Cbx_Sys.Checked And Me.Cbx_Sys.Enabled) Or _
                                 (Me.Cbx_Io.Checked And Me.Cbx_Io.Enabled) Or _
                                 (Me.Cbx_Panel.Checked And Me.Cbx_Panel.Enabled) Or _
                                 (Me.Cbx_Basic.Checked And Me.Cbx_Basic.Enabled) Or _
                                 (Me.Cbx_Sequence.Checked And Me.Cbx_Sequence.Enabled) Or _
                                 (Me.Cbx_Cchk.Checked And Me.Cbx_Cchk.Enabled) Or _
                                 (Me.Cbx_Comp.Checked And Me.Cbx_Comp.Enabled) Or _
                                 (Me.Cbx_Elec.Checked And Me.Cbx_Elec.Enabled) Or _
                                 (Me.Cbx_Sweep.Checked And Me.Cbx_Sweep.Enabled)
    End Sub
#End Region

End Class

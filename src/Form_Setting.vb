' Loads the connected instrument's current settings into this settings form and matches which
' controls are usable to the model held in Model. Load first sets enabled states from the model
' and from the Form_Backup flags, and then, only when flag_Connection is set, calls SyncSMset.
' SyncSMset runs the per-setting Sync routines group by group. Each group's change handlers are
' detached before its values are written and reattached afterwards, so filling in values does not
' run the code meant for user edits. SyncSMset is Public and can be called again later to refresh
' the controls the same way.
Partial Public Class Form_Setting
    Inherits System.Windows.Forms.Form

#Region "----- Form_Setting_Load -----"
    Private Sub Form_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.SM

        ' Load ends by calling the tab handler directly, so the first tab's setup runs whether or
        ' not this assignment raised SelectedIndexChanged.
        Me.Tab_setting.SelectedIndex = 0

        If Model = _MODEL.SM7420 Then
            Me.Label60.Text = "C, CHK GO"
        Else
            ' The gap between "CHK" and "V" is a full-width space character, not an ordinary
            ' space. SM7420 shows the shorter text.
            Me.Label60.Text = "C, CHK　V, CHK GO"
        End If

        ''If connected SM input settings to controls 
        If flag_Connection Then

            ' Form_MEAS.isOpen is set only on the connected path and is never reset here; without
            ' a connection it keeps whatever value it had before.
            Form_MEAS.isOpen = True
            ' Enabled states are fixed before any value is synced, so every Sync routine runs
            ' against controls whose enabled state is already final.
            Call EnableModelControls()

            ' EnableModelControls never touches Cbx_CV_CHK_GO, so its enabled state depends only
            ' on Flag_GOLogic, for every model.
            If Form_Backup.Flag_GOLogic Then
                Me.Cbx_CV_CHK_GO.Enabled = True
            Else
                Me.Cbx_CV_CHK_GO.Enabled = False
            End If

            ' This runs after EnableModelControls, which also sets Cbx_AutoRangeTimeout.Enabled, so the
            ' Flag_RangeAutoTimeout check decides the final state. If the two steps are swapped,
            ' the flag is overridden by the model check.
            If Form_Backup.Flag_RangeAutoTimeout Then
                Me.Cbx_AutoRangeTimeout.Enabled = True
            Else
                Me.Cbx_AutoRangeTimeout.Enabled = False
            End If

            ' Without a connection none of the enable or sync steps run, and the controls keep the
            ' state they had before Load.
            Call SyncSMset()

        End If

        ' The tab handler receives the form as sender here, not the tab control, so it must not
        ' depend on sender being Tab_setting.
        Call Tab_setting_SelectedIndexChanged(sender, e)

    End Sub
#End Region

#Region "----- EnableModelControls -----"
    ''' <summary>
    ''' Sets each model-specific control's Enabled flag straight from a Boolean, so every call
    ''' overwrites earlier states instead of only switching controls on. For example, Model = SM7120
    ''' makes SM7110or7120 True and SM7420only False: the voltage, charge, monitor and timeout
    ''' controls are enabled, and Signal, Channel and DA output are disabled.
    ''' </summary>
    Private Sub EnableModelControls()

        ' Only SM7110 and SM7120 enable the first group below, and only SM7420 enables the second
        ' one. Any other Model value leaves both groups disabled.
        Dim SM7110or7120 As Boolean = Model = _MODEL.SM7110 Or Model = _MODEL.SM7120
        Me.Cbx_Vmode.Enabled = SM7110or7120
        Me.Nud_ExtVolt.Enabled = SM7110or7120
        Me.Cbx_Interlock.Enabled = SM7110or7120
        Me.Cbx_Charge.Enabled = SM7110or7120
        Me.Cbx_ChargeLimit.Enabled = SM7110or7120
        Me.Cbx_VmoniCheck.Enabled = SM7110or7120
        Me.Nud_VmoniVal.Enabled = SM7110or7120
        Me.Cbx_DoubleAct.Enabled = SM7110or7120
        Me.Cbx_AutoRangeTimeout.Enabled = SM7110or7120

        ' This is the exact complement of the first group only for the three named models. Any
        ' other Model value gets False in both groups.
        Dim SM7420only As Boolean = Model = _MODEL.SM7420
        Me.Cbx_Signal.Enabled = SM7420only
        Me.Gbx_Channel.Enabled = SM7420only
        Me.Cbx_Daoutput.Enabled = SM7420only

    End Sub
#End Region

#Region "----- SyncSMset -----"
    ''' <summary>
    ''' Syncs in this order: channel (SM7420 only), measurement, the voltage and charge group
    ''' (non-SM7420), contact, comp and elec, system, the model-specific monitor or DA group, and
    ''' trigger. Each RemoveHandler is matched by one AddHandler, and removing a delegate that is
    ''' not attached does nothing, so repeated calls add no extra subscriptions. No Try/Finally
    ''' surrounds these pairs, so an exception from a Sync call leaves that group's handlers
    ''' removed.
    ''' </summary>
    Public Sub SyncSMset()

        ''For SM channel
        If Model = _MODEL.SM7420 Then
            ' Runs only on SM7420, the same model for which EnableModelControls enables
            ' Gbx_Channel.
            SyncSMsetChannel()
        End If

        ''Remove handlers to avoid unexpected execution
        RemoveHandler Cbx_MeasFormat.SelectedIndexChanged, AddressOf Cbx_MeasFormat_SelectedIndexChanged
        RemoveHandler Nud_MeasDigit.ValueChanged, AddressOf Nud_MeasDigit_ValueChanged
        RemoveHandler Cbx_Dispupdate.SelectedIndexChanged, AddressOf Cbx_Dispupdate_SelectedIndexChanged
        RemoveHandler Cbx_Trigger.SelectedIndexChanged, AddressOf Cbx_Trigger_SelectedIndexChanged
        RemoveHandler Cbx_Selfcal.SelectedIndexChanged, AddressOf Cbx_Selfcal_SelectedIndexChanged
        RemoveHandler Nud_Selfcaltime.ValueChanged, AddressOf Nud_Selfcaltime_ValueChanged

        ''Sync
        Call SyncMeasFormat()
        ' Each Sync routine writes one setting into its control while that control's handler is
        ' detached. Adding a new synced control means adding it to both the Remove and the Add
        ' lists.
        Call SyncMeasDigit()
        Call SyncDispupdate()
        Call SyncTrigger()
        Call SyncSelfcal()
        Call SyncSelfcaltime()

        ''Add handlers
        AddHandler Cbx_MeasFormat.SelectedIndexChanged, AddressOf Cbx_MeasFormat_SelectedIndexChanged
        AddHandler Nud_MeasDigit.ValueChanged, AddressOf Nud_MeasDigit_ValueChanged
        AddHandler Cbx_Dispupdate.SelectedIndexChanged, AddressOf Cbx_Dispupdate_SelectedIndexChanged
        AddHandler Cbx_Trigger.SelectedIndexChanged, AddressOf Cbx_Trigger_SelectedIndexChanged
        AddHandler Cbx_Selfcal.SelectedIndexChanged, AddressOf Cbx_Selfcal_SelectedIndexChanged
        AddHandler Nud_Selfcaltime.ValueChanged, AddressOf Nud_Selfcaltime_ValueChanged

        ''Enable selfcal time
        Call EnableSelfcaltime()

        ' This block runs for every Model except SM7420, including values that EnableModelControls puts
        ' in neither group.
        If Model <> _MODEL.SM7420 Then

            ' These five handlers are detached for any non-SM7420 model. For models outside both
            ' enable groups, this includes controls that EnableModelControls left disabled.
            RemoveHandler Cbx_Vmode.SelectedIndexChanged, AddressOf Cbx_Vmode_SelectedIndexChanged
            RemoveHandler Nud_ExtVolt.ValueChanged, AddressOf Nud_ExtVolt_ValueChanged
            RemoveHandler Cbx_Interlock.SelectedIndexChanged, AddressOf Cbx_Interlock_SelectedIndexChanged
            RemoveHandler Cbx_Charge.SelectedIndexChanged, AddressOf Cbx_Charge_SelectedIndexChanged
            RemoveHandler Cbx_ChargeLimit.SelectedIndexChanged, AddressOf Cbx_ChargeLimit_SelectedIndexChanged

            Call SyncVmode()
            Call SyncExtVolt()
            Call SyncInterlock()
            Call SyncCharge()
            Call SyncChargeLimit()
            ' The timeout combo is synced only when Flag_RangeAutoTimeout is set. Otherwise it
            ' keeps its earlier content and, after Load, stays disabled.
            If Form_Backup.Flag_RangeAutoTimeout Then
                RemoveHandler Cbx_AutoRangeTimeout.SelectedIndexChanged, AddressOf Cbx_AutoRangeTimeout_SelectedIndexChanged
                Call SyncAutoRangeTimeout()
                AddHandler Cbx_AutoRangeTimeout.SelectedIndexChanged, AddressOf Cbx_AutoRangeTimeout_SelectedIndexChanged
            End If
            ' The handlers are reattached only after the optional AutoRangeTimeout sync, so none
            ' of the five fire while that sync runs either.
            AddHandler Cbx_Vmode.SelectedIndexChanged, AddressOf Cbx_Vmode_SelectedIndexChanged
            AddHandler Nud_ExtVolt.ValueChanged, AddressOf Nud_ExtVolt_ValueChanged
            AddHandler Cbx_Interlock.SelectedIndexChanged, AddressOf Cbx_Interlock_SelectedIndexChanged
            AddHandler Cbx_Charge.SelectedIndexChanged, AddressOf Cbx_Charge_SelectedIndexChanged
            AddHandler Cbx_ChargeLimit.SelectedIndexChanged, AddressOf Cbx_ChargeLimit_SelectedIndexChanged

            ''Enable external voltage
            Call EnableExtVolt()

        End If

        ''Sync contact
        Call SyncSMsetCcheck()

        ''Sync comp/elec
        Call SyncSMsetComp()
        ' Comp and elec are synced for every model, after the contact group. Any handler detaching
        ' they need is not done in SyncSMset.
        Call SyncSMsetElec()

        ''For system
        ''Remove handlers to avoid unexpected execution
        RemoveHandler Cbx_Keyclick.SelectedIndexChanged, AddressOf Cbx_Keyclick_SelectedIndexChanged
        RemoveHandler Cbx_Keylock.SelectedIndexChanged, AddressOf Cbx_Keylock_SelectedIndexChanged
        RemoveHandler Cbx_Memory.SelectedIndexChanged, AddressOf Cbx_Memory_SelectedIndexChanged
        RemoveHandler Nud_LcdContrast.ValueChanged, AddressOf Nud_LcdContrast_ValueChanged
        RemoveHandler Nud_LcdBacklight.ValueChanged, AddressOf Nud_LcdBacklight_ValueChanged
        RemoveHandler Cbx_PowerFreq.SelectedIndexChanged, AddressOf Cbx_PowerFreq_SelectedIndexChanged

        ''Sync
        Call SyncKeyclick()
        Call SyncKeylock()
        Call SyncMemory()
        Call SyncLcdContrast()
        Call SyncLcdBacklight()
        Call SyncPowerFreq()

        ''Add handlers
        AddHandler Cbx_Keyclick.SelectedIndexChanged, AddressOf Cbx_Keyclick_SelectedIndexChanged
        AddHandler Cbx_Keylock.SelectedIndexChanged, AddressOf Cbx_Keylock_SelectedIndexChanged
        AddHandler Cbx_Memory.SelectedIndexChanged, AddressOf Cbx_Memory_SelectedIndexChanged
        AddHandler Nud_LcdContrast.ValueChanged, AddressOf Nud_LcdContrast_ValueChanged
        AddHandler Nud_LcdBacklight.ValueChanged, AddressOf Nud_LcdBacklight_ValueChanged
        AddHandler Cbx_PowerFreq.SelectedIndexChanged, AddressOf Cbx_PowerFreq_SelectedIndexChanged

        ''For SM
        If Model = _MODEL.SM7420 Then
            ' SM7420 syncs only the DA output here. All other models, including ones
            ' EnableModelControls left fully disabled, sync the monitor-check, monitor-value and
            ' double-action controls instead.
            RemoveHandler Cbx_Daoutput.SelectedIndexChanged, AddressOf Cbx_Daoutput_SelectedIndexChanged
            Call SyncDaoutput()
            AddHandler Cbx_Daoutput.SelectedIndexChanged, AddressOf Cbx_Daoutput_SelectedIndexChanged
        Else
            RemoveHandler Cbx_VmoniCheck.SelectedIndexChanged, AddressOf Cbx_VmoniCheck_SelectedIndexChanged
            RemoveHandler Nud_VmoniVal.ValueChanged, AddressOf Nud_VmoniVal_ValueChanged
            RemoveHandler Cbx_DoubleAct.SelectedIndexChanged, AddressOf Cbx_DoubleAct_SelectedIndexChanged
            Call SyncVmoniCheck()
            Call SyncVmoniVal()
            Call SyncDoubleAct()
            AddHandler Cbx_VmoniCheck.SelectedIndexChanged, AddressOf Cbx_VmoniCheck_SelectedIndexChanged
            AddHandler Nud_VmoniVal.ValueChanged, AddressOf Nud_VmoniVal_ValueChanged
            AddHandler Cbx_DoubleAct.SelectedIndexChanged, AddressOf Cbx_DoubleAct_SelectedIndexChanged
        End If

        ''For trigger
        ''Remove handlers to avoid unexpected execution
        RemoveHandler Cbx_TrigEdge.SelectedIndexChanged, AddressOf Cbx_TrigEdge_SelectedIndexChanged
        RemoveHandler Cbx_TrigFilter.SelectedIndexChanged, AddressOf Cbx_TrigFilter_SelectedIndexChanged
        RemoveHandler Nud_TrigFilterTime.ValueChanged, AddressOf Nud_TrigFilterTime_ValueChanged
        RemoveHandler Cbx_EomMode.SelectedIndexChanged, AddressOf Cbx_EomMode_SelectedIndexChanged
        RemoveHandler Nud_EomModeTime.ValueChanged, AddressOf Nud_EomModeTime_ValueChanged

        ''Sync 
        Call SyncTrigEdge()
        Call SyncTrigFilter()
        Call SyncTrigFilterTime()
        Call SyncEomMode()
        Call SyncEomModeTime()

        ' SyncGOLogic runs while the trigger handlers are still detached and only when
        ' Flag_GOLogic is set, the same flag that enables Cbx_CV_CHK_GO in Load. It has no handler
        ' pair of its own here.
        If Form_Backup.Flag_GOLogic Then Call SyncGOLogic()

        ''Add handlers
        AddHandler Cbx_TrigEdge.SelectedIndexChanged, AddressOf Cbx_TrigEdge_SelectedIndexChanged
        AddHandler Cbx_TrigFilter.SelectedIndexChanged, AddressOf Cbx_TrigFilter_SelectedIndexChanged
        AddHandler Nud_TrigFilterTime.ValueChanged, AddressOf Nud_TrigFilterTime_ValueChanged
        AddHandler Cbx_EomMode.SelectedIndexChanged, AddressOf Cbx_EomMode_SelectedIndexChanged
        ' The EnableTrigFilterTime and EnableEomModeTime calls come after the handlers are
        ' reattached, once the trigger values they follow have been synced.
        AddHandler Nud_EomModeTime.ValueChanged, AddressOf Nud_EomModeTime_ValueChanged
        ''Enable trigger filter time
        Call EnableTrigFilterTime()
        ''Enable EOM pulse width
        Call EnableEomModeTime()

    End Sub

    ''' <summary>
    ''' Contact-check group. The Signal setting exists only on SM7420, so it is synced separately
    ''' before the shared contact settings.
    ''' </summary>
    Private Sub SyncSMsetCcheck()

        ' On SM7420 the Signal setting is synced before the frequency and work settings, with its
        ' own handler pair. Other models leave Cbx_Signal untouched.
        If Model = _MODEL.SM7420 Then
            RemoveHandler Cbx_Signal.SelectedIndexChanged, AddressOf Cbx_Signal_SelectedIndexChanged
            Call SyncSignal()
            AddHandler Cbx_Signal.SelectedIndexChanged, AddressOf Cbx_Signal_SelectedIndexChanged
        End If

        ''Remove handlers to avoid unexpected execution
        RemoveHandler Cbx_Freq.SelectedIndexChanged, AddressOf Cbx_Freq_SelectedIndexChanged
        RemoveHandler Cbx_Work.SelectedIndexChanged, AddressOf Cbx_Work_SelectedIndexChanged
        RemoveHandler Nud_Cable.ValueChanged, AddressOf Nud_Cable_ValueChanged
        RemoveHandler Nud_Delay.ValueChanged, AddressOf Nud_Delay_ValueChanged
        RemoveHandler Cbx_Contact.SelectedIndexChanged, AddressOf Cbx_Contact_SelectedIndexChanged
        RemoveHandler Nud_ContactLimit.ValueChanged, AddressOf Nud_ContactLimit_ValueChanged

        ''Sync
        Call SyncFreq()
        Call SyncWork()
        Call SyncCable()
        Call SyncDelay()
        ' SyncOpen has no RemoveHandler/AddHandler pair in this routine, so only the six listed
        ' controls are shielded from change events during the sync.
        Call SyncOpen()
        Call SyncContact()
        Call SyncContactLimit()

        ''Add handlers
        AddHandler Cbx_Freq.SelectedIndexChanged, AddressOf Cbx_Freq_SelectedIndexChanged
        AddHandler Cbx_Work.SelectedIndexChanged, AddressOf Cbx_Work_SelectedIndexChanged
        AddHandler Nud_Cable.ValueChanged, AddressOf Nud_Cable_ValueChanged
        AddHandler Nud_Delay.ValueChanged, AddressOf Nud_Delay_ValueChanged
        AddHandler Cbx_Contact.SelectedIndexChanged, AddressOf Cbx_Contact_SelectedIndexChanged
        AddHandler Nud_ContactLimit.ValueChanged, AddressOf Nud_ContactLimit_ValueChanged

        ''Clear measured contact result
        Call ClearContactResult()

    End Sub
#End Region

End Class

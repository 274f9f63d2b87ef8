Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property


        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("AUTO")> _
        Public Property Language() As String
            Get
                Return CType(Me("Language"), String)
            End Get
            Set
                Me("Language") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Gbx_Trigger_input() As Integer
            Get
                Return CType(Me("Gbx_Trigger_input"), Integer)
            End Get
            Set
                Me("Gbx_Trigger_input") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property Gbx_Output_setting() As Integer
            Get
                Return CType(Me("Gbx_Output_setting"), Integer)
            End Get
            Set
                Me("Gbx_Output_setting") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Gbx_Time_unit() As Integer
            Get
                Return CType(Me("Gbx_Time_unit"), Integer)
            End Get
            Set
                Me("Gbx_Time_unit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property Nud_Number_meas() As Decimal
            Get
                Return CType(Me("Nud_Number_meas"), Decimal)
            End Get
            Set
                Me("Nud_Number_meas") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property Nud_Interval() As Decimal
            Get
                Return CType(Me("Nud_Interval"), Decimal)
            End Get
            Set
                Me("Nud_Interval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0.5")> _
        Public Property Nud_Sweep_StartTime() As Decimal
            Get
                Return CType(Me("Nud_Sweep_StartTime"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_StartTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0.1")> _
        Public Property Nud_Sweep_MeasDeiay() As Decimal
            Get
                Return CType(Me("Nud_Sweep_MeasDeiay"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_MeasDeiay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0.5")> _
        Public Property Nud_Sweep_HoldDelay() As Decimal
            Get
                Return CType(Me("Nud_Sweep_HoldDelay"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_HoldDelay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property Cbx_Sweep_ReversAct() As Integer
            Get
                Return CType(Me("Cbx_Sweep_ReversAct"), Integer)
            End Get
            Set
                Me("Cbx_Sweep_ReversAct") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Cbx_Settig() As Boolean
            Get
                Return CType(Me("Cbx_Settig"), Boolean)
            End Get
            Set
                Me("Cbx_Settig") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Cbx_X_scale() As Integer
            Get
                Return CType(Me("Cbx_X_scale"), Integer)
            End Get
            Set
                Me("Cbx_X_scale") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Cbx_Y_scale() As Integer
            Get
                Return CType(Me("Cbx_Y_scale"), Integer)
            End Get
            Set
                Me("Cbx_Y_scale") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")> _
        Public Property Y1_color() As Global.System.Drawing.Color
            Get
                Return CType(Me("Y1_color"), Global.System.Drawing.Color)
            End Get
            Set
                Me("Y1_color") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property Y2_color() As Global.System.Drawing.Color
            Get
                Return CType(Me("Y2_color"), Global.System.Drawing.Color)
            End Get
            Set
                Me("Y2_color") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public Property Y3_color() As Global.System.Drawing.Color
            Get
                Return CType(Me("Y3_color"), Global.System.Drawing.Color)
            End Get
            Set
                Me("Y3_color") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Orange")> _
        Public Property Y4_color() As Global.System.Drawing.Color
            Get
                Return CType(Me("Y4_color"), Global.System.Drawing.Color)
            End Get
            Set
                Me("Y4_color") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Cbx_X_MAXMIN() As Integer
            Get
                Return CType(Me("Cbx_X_MAXMIN"), Integer)
            End Get
            Set
                Me("Cbx_X_MAXMIN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Cbx_Y_MAXMIN() As Integer
            Get
                Return CType(Me("Cbx_Y_MAXMIN"), Integer)
            End Get
            Set
                Me("Cbx_Y_MAXMIN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Text_X_MIN() As String
            Get
                Return CType(Me("Text_X_MIN"), String)
            End Get
            Set
                Me("Text_X_MIN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property Text_X_MAX() As String
            Get
                Return CType(Me("Text_X_MAX"), String)
            End Get
            Set
                Me("Text_X_MAX") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Text_Y_MIN() As String
            Get
                Return CType(Me("Text_Y_MIN"), String)
            End Get
            Set
                Me("Text_Y_MIN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property Text_Y_MAX() As String
            Get
                Return CType(Me("Text_Y_MAX"), String)
            End Get
            Set
                Me("Text_Y_MAX") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property Y1_LineType() As Integer
            Get
                Return CType(Me("Y1_LineType"), Integer)
            End Get
            Set
                Me("Y1_LineType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property Y2_LineType() As Integer
            Get
                Return CType(Me("Y2_LineType"), Integer)
            End Get
            Set
                Me("Y2_LineType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property Y3_LineType() As Integer
            Get
                Return CType(Me("Y3_LineType"), Integer)
            End Get
            Set
                Me("Y3_LineType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property Y4_LineType() As Integer
            Get
                Return CType(Me("Y4_LineType"), Integer)
            End Get
            Set
                Me("Y4_LineType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Cbx_Y1_Enable() As Boolean
            Get
                Return CType(Me("Cbx_Y1_Enable"), Boolean)
            End Get
            Set
                Me("Cbx_Y1_Enable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Cbx_Y2_Enable() As Boolean
            Get
                Return CType(Me("Cbx_Y2_Enable"), Boolean)
            End Get
            Set
                Me("Cbx_Y2_Enable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Cbx_Y3_Enable() As Boolean
            Get
                Return CType(Me("Cbx_Y3_Enable"), Boolean)
            End Get
            Set
                Me("Cbx_Y3_Enable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Cbx_Y4_Enable() As Boolean
            Get
                Return CType(Me("Cbx_Y4_Enable"), Boolean)
            End Get
            Set
                Me("Cbx_Y4_Enable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property Nud_Sweep_StartVolt1() As Decimal
            Get
                Return CType(Me("Nud_Sweep_StartVolt1"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_StartVolt1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property Nud_Sweep_StopVolt() As Decimal
            Get
                Return CType(Me("Nud_Sweep_StopVolt"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_StopVolt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property Nud_Sweep_NUM1() As Decimal
            Get
                Return CType(Me("Nud_Sweep_NUM1"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_NUM1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property Nud_Sweep_StartVolt2() As Decimal
            Get
                Return CType(Me("Nud_Sweep_StartVolt2"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_StartVolt2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property Nud_Sweep_StepVolt() As Decimal
            Get
                Return CType(Me("Nud_Sweep_StepVolt"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_StepVolt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property Nud_Sweep_NUM2() As Decimal
            Get
                Return CType(Me("Nud_Sweep_NUM2"), Decimal)
            End Get
            Set
                Me("Nud_Sweep_NUM2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Gbx_AoutSetup() As Integer
            Get
                Return CType(Me("Gbx_AoutSetup"), Integer)
            End Get
            Set
                Me("Gbx_AoutSetup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property AutoSetup_Tab() As Integer
            Get
                Return CType(Me("AutoSetup_Tab"), Integer)
            End Get
            Set
                Me("AutoSetup_Tab") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Tbx_Limit() As String
            Get
                Return CType(Me("Tbx_Limit"), String)
            End Get
            Set
                Me("Tbx_Limit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Cbx_Limit_ON() As Boolean
            Get
                Return CType(Me("Cbx_Limit_ON"), Boolean)
            End Get
            Set
                Me("Cbx_Limit_ON") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property Nud_Limit_Percentage() As Decimal
            Get
                Return CType(Me("Nud_Limit_Percentage"), Decimal)
            End Get
            Set
                Me("Nud_Limit_Percentage") = value
            End Set
        End Property

    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.SMSampleApplication.My.MySettings
            Get
                Return Global.SMSampleApplication.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

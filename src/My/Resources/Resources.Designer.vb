Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SMSampleApplication.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property AbortMeas() As String
            Get
                Return ResourceManager.GetString("AbortMeas", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Clear() As String
            Get
                Return ResourceManager.GetString("Clear", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Clear_Title() As String
            Get
                Return ResourceManager.GetString("Clear_Title", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property CommandError() As String
            Get
                Return ResourceManager.GetString("CommandError", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property COMP_NG() As String
            Get
                Return ResourceManager.GetString("COMP_NG", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Confirmation_Deleted() As String
            Get
                Return ResourceManager.GetString("Confirmation_Deleted", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectErr1() As String
            Get
                Return ResourceManager.GetString("ConnectErr1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectErr2() As String
            Get
                Return ResourceManager.GetString("ConnectErr2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectErr3() As String
            Get
                Return ResourceManager.GetString("ConnectErr3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectErrDataOut() As String
            Get
                Return ResourceManager.GetString("ConnectErrDataOut", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectErrGPIB() As String
            Get
                Return ResourceManager.GetString("ConnectErrGPIB", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectErrRs() As String
            Get
                Return ResourceManager.GetString("ConnectErrRs", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectErrUSB() As String
            Get
                Return ResourceManager.GetString("ConnectErrUSB", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ConnectModel() As String
            Get
                Return ResourceManager.GetString("ConnectModel", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ELEC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ELEC", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EndMeas() As String
            Get
                Return ResourceManager.GetString("EndMeas", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Err_Limit_Value() As String
            Get
                Return ResourceManager.GetString("Err_Limit_Value", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Err_Line() As String
            Get
                Return ResourceManager.GetString("Err_Line", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Err_LOG_0() As String
            Get
                Return ResourceManager.GetString("Err_LOG_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Err_MAXMIN() As String
            Get
                Return ResourceManager.GetString("Err_MAXMIN", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Err_Nofile() As String
            Get
                Return ResourceManager.GetString("Err_Nofile", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrBackupfile() As String
            Get
                Return ResourceManager.GetString("ErrBackupfile", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrChargeLimit() As String
            Get
                Return ResourceManager.GetString("ErrChargeLimit", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrClose() As String
            Get
                Return ResourceManager.GetString("ErrClose", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrCompValue() As String
            Get
                Return ResourceManager.GetString("ErrCompValue", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrExcel() As String
            Get
                Return ResourceManager.GetString("ErrExcel", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrInvalidCompValue() As String
            Get
                Return ResourceManager.GetString("ErrInvalidCompValue", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrList() As String
            Get
                Return ResourceManager.GetString("ErrList", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrMeas() As String
            Get
                Return ResourceManager.GetString("ErrMeas", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrRange() As String
            Get
                Return ResourceManager.GetString("ErrRange", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrSave() As String
            Get
                Return ResourceManager.GetString("ErrSave", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrSpeed() As String
            Get
                Return ResourceManager.GetString("ErrSpeed", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrSweep() As String
            Get
                Return ResourceManager.GetString("ErrSweep", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Errsweep2() As String
            Get
                Return ResourceManager.GetString("Errsweep2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrSweepVolt() As String
            Get
                Return ResourceManager.GetString("ErrSweepVolt", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrVolt_HI() As String
            Get
                Return ResourceManager.GetString("ErrVolt_HI", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrVolt_LO() As String
            Get
                Return ResourceManager.GetString("ErrVolt_LO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrX_MAX() As String
            Get
                Return ResourceManager.GetString("ErrX_MAX", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrX_MIN() As String
            Get
                Return ResourceManager.GetString("ErrX_MIN", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrY_MAX() As String
            Get
                Return ResourceManager.GetString("ErrY_MAX", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ErrY_MIN() As String
            Get
                Return ResourceManager.GetString("ErrY_MIN", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property brilavel_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("brilavel_logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property InfoBackupEnd() As String
            Get
                Return ResourceManager.GetString("InfoBackupEnd", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property InfoRestoreBasic() As String
            Get
                Return ResourceManager.GetString("InfoRestoreBasic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property InfoRestoreCheck() As String
            Get
                Return ResourceManager.GetString("InfoRestoreCheck", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property InfoRestoreCheck2() As String
            Get
                Return ResourceManager.GetString("InfoRestoreCheck2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property InfoRestoreEnd() As String
            Get
                Return ResourceManager.GetString("InfoRestoreEnd", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property InfoRestoreSeq() As String
            Get
                Return ResourceManager.GetString("InfoRestoreSeq", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property InfoRestoreSweep() As String
            Get
                Return ResourceManager.GetString("InfoRestoreSweep", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property LangChange() As String
            Get
                Return ResourceManager.GetString("LangChange", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property LblMeasNumber() As String
            Get
                Return ResourceManager.GetString("LblMeasNumber", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Limit_Over() As String
            Get
                Return ResourceManager.GetString("Limit_Over", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property LineSetting() As String
            Get
                Return ResourceManager.GetString("LineSetting", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MeasDelay() As String
            Get
                Return ResourceManager.GetString("MeasDelay", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MeasTime() As String
            Get
                Return ResourceManager.GetString("MeasTime", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MeasTimes() As String
            Get
                Return ResourceManager.GetString("MeasTimes", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Measuring() As String
            Get
                Return ResourceManager.GetString("Measuring", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MessageSyncSetting() As String
            Get
                Return ResourceManager.GetString("MessageSyncSetting", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MsgPdfManualExistError() As String
            Get
                Return ResourceManager.GetString("MsgPdfManualExistError", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ProcessingTime() As String
            Get
                Return ResourceManager.GetString("ProcessingTime", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property RangeSymbol() As String
            Get
                Return ResourceManager.GetString("RangeSymbol", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Reset() As String
            Get
                Return ResourceManager.GetString("Reset", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Restore() As String
            Get
                Return ResourceManager.GetString("Restore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Saveas() As String
            Get
                Return ResourceManager.GetString("Saveas", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property SelfCalibration_affected() As String
            Get
                Return ResourceManager.GetString("SelfCalibration_affected", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property SelfCalibration_OFF_Question() As String
            Get
                Return ResourceManager.GetString("SelfCalibration_OFF_Question", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property SelfCalibration_ON() As String
            Get
                Return ResourceManager.GetString("SelfCalibration_ON", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property SM() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SM", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property StepTime() As String
            Get
                Return ResourceManager.GetString("StepTime", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stop_Meas() As String
            Get
                Return ResourceManager.GetString("Stop_Meas", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property StrCheck() As String
            Get
                Return ResourceManager.GetString("StrCheck", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property SyncSetting() As String
            Get
                Return ResourceManager.GetString("SyncSetting", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Timeout() As String
            Get
                Return ResourceManager.GetString("Timeout", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Total() As String
            Get
                Return ResourceManager.GetString("Total", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Windows_Timer() As String
            Get
                Return ResourceManager.GetString("Windows_Timer", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Y1name_4CH() As String
            Get
                Return ResourceManager.GetString("Y1name_4CH", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Y1name_Interval() As String
            Get
                Return ResourceManager.GetString("Y1name_Interval", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Y1name_Sweep() As String
            Get
                Return ResourceManager.GetString("Y1name_Sweep", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Y2name_4CH() As String
            Get
                Return ResourceManager.GetString("Y2name_4CH", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Y2name_Sweep() As String
            Get
                Return ResourceManager.GetString("Y2name_Sweep", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Y3name_4CH() As String
            Get
                Return ResourceManager.GetString("Y3name_4CH", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Y4name_4CH() As String
            Get
                Return ResourceManager.GetString("Y4name_4CH", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

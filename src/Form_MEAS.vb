' Designer-generated half of the measurement form. It declares the form's controls as WithEvents
' fields, frees the designer's component container when the form is disposed, and holds the
' form-wide measurement state (counters, flags, stopwatches, saved trigger and sweep modes, an
' output queue) that the rest of the class shares. The constructor only calls InitializeComponent.
' InteropServices is imported for the MarshalAs attribute on the SendMessage declaration.
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form_MEAS
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws, so the
        ' form's own handle is still released.
        Try
            ' When disposing is False the call comes from finalization, and managed components
            ' must not be touched then. components stays Nothing if the designer added no
            ' non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on these fields attach and detach event handlers
    ''' automatically whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents Pgb_meas As System.Windows.Forms.ProgressBar
    Friend WithEvents Lbl_meascounts As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_time_range As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Btn_meascancel As System.Windows.Forms.Button
    Friend WithEvents Sweep_mode As System.Windows.Forms.RadioButton
    Friend WithEvents Nud_Sweep_StepTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Nud_Sweep_MeasDeiay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Sweep_ReversAct As System.Windows.Forms.ComboBox
    Friend WithEvents Nud_Sweep_HoldDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Btn_List As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Btn_setting As System.Windows.Forms.Button
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitLCRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendArbitraryCommandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Gbx_Channel As System.Windows.Forms.GroupBox
    Friend WithEvents Rbtn_CH1 As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_CH2 As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_CH4 As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_CH3 As System.Windows.Forms.RadioButton
    Friend WithEvents Cbx_Sync_all As System.Windows.Forms.CheckBox
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Cbx_mode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Disc As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Moni As System.Windows.Forms.Button
    Friend WithEvents Btn_Clear As System.Windows.Forms.Button

    ''' <summary>
    ''' Public, so code outside this form can read or set it.
    ''' </summary>
    Public isOpen As Boolean = False
    Dim flag_fileopen As Boolean = False
    Dim flag_meascheck As Boolean
    Dim MaxLineNumber As Decimal = 1000000     'Maximum number of lines of a filter which specifies CSV format
    Dim MeasCount As Decimal                   '現在の測定回数
    Dim PlotCount As Decimal = -1              'Number of plots
    Public VoltCount As Integer = 1            'Number of voltage
    ''' <summary>
    ''' A new Stopwatch is stopped and reads zero elapsed time until Start is called.
    ''' </summary>
    Dim sw As New System.Diagnostics.Stopwatch
    Dim over_volt As Decimal
    Dim Contactcheck As String = ""
    Dim Vcheck As String = ""
    Dim flag_Limit_NG As Boolean = False
    Dim flag_voltlast As Boolean = False
    ''' <summary>
    ''' The five names are indexed 0 to 4, so any index outside that range throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim mode_name() As String = {"Resistance", "Current", "Surface resistivity", "Volume resistivity", "Liquid volume resistivity"}
    ''' <summary>
    ''' Both saved modes start at NO_BACKUP and keep that value until something stores a real mode.
    ''' </summary>
    Dim BackupTrigMode As Integer = NO_BACKUP
    Dim BackupSweepMode As Integer = NO_BACKUP
    ''' <summary>
    ''' This stopwatch is separate from sw, so timing one never resets the other.
    ''' </summary>
    Dim Timer_Loop As New System.Diagnostics.Stopwatch
    Dim End_Volt_Change As Boolean = False
    Dim flag_ChartClear As Boolean = False
    Dim Timer_Interval As Integer = 0
    ''' <summary>
    ''' Only declared here, so the array is Nothing until something assigns it, and indexing it
    ''' earlier throws NullReferenceException.
    ''' </summary>
    Private Rbtn_ch() As RadioButton

    ''' <summary>
    ''' The ANSI alias is used, and VBByRefStr passes the string by reference, so the called
    ''' function can read the text and write back into the same buffer. The handle is typed as a
    ''' 32-bit Integer.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" ( _
    ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lParam As String) As Integer
    Private Const WM_SETTEXT As Integer = &HC2

    'Queue to store updating data
    'Queue is an appropriate structure to contain data that need to be processed FIFO(First In First Out).
    Private outdata_Queue As New Queue(Of String)

    ''' <summary>
    ''' InitializeComponent has to run before any other code here, so that the WithEvents control
    ''' fields are set before handlers or setup code use them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Chart
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Chart))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Btn_Start = New System.Windows.Forms.Button()
        Me.Btn_stop = New System.Windows.Forms.Button()
        Me.Btn_Save = New System.Windows.Forms.Button()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_AutoScale = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_DrawingTime = New System.Windows.Forms.Label()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Start
        '
        resources.ApplyResources(Me.Btn_Start, "Btn_Start")
        Me.Btn_Start.BackColor = System.Drawing.Color.Aquamarine
        Me.Btn_Start.Name = "Btn_Start"
        Me.Btn_Start.UseVisualStyleBackColor = False
        '
        'Btn_stop
        '
        resources.ApplyResources(Me.Btn_stop, "Btn_stop")
        Me.Btn_stop.BackColor = System.Drawing.Color.LightCoral
        Me.Btn_stop.Name = "Btn_stop"
        Me.Btn_stop.UseVisualStyleBackColor = False
        '
        'Btn_Save
        '
        resources.ApplyResources(Me.Btn_Save, "Btn_Save")
        Me.Btn_Save.BackColor = System.Drawing.SystemColors.Highlight
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.UseVisualStyleBackColor = False
        '
        'Chart1
        '
        resources.ApplyResources(Me.Chart1, "Chart1")
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend1.MaximumAutoSize = 100.0!
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Legend = "Legend1"
        Series1.MarkerSize = 8
        Series1.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Square
        Series1.Name = "Serise1"
        Series1.YValuesPerPoint = 2
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Legend = "Legend1"
        Series2.MarkerSize = 8
        Series2.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
        Series2.Name = "Serise2"
        Series2.XAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Series2.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        series3.ChartArea = "ChartArea1"
        series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        series3.Legend = "Legend1"
        series3.Name = "Series3"
        series4.ChartArea = "ChartArea1"
        series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        series4.Legend = "Legend1"
        series4.Name = "Series4"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Series.Add(series3)
        Me.Chart1.Series.Add(series4)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphSetToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        resources.ApplyResources(Me.ToolToolStripMenuItem, "ToolToolStripMenuItem")
        '
        'GraphSetToolStripMenuItem
        '
        Me.GraphSetToolStripMenuItem.Name = "GraphSetToolStripMenuItem"
        resources.ApplyResources(Me.GraphSetToolStripMenuItem, "GraphSetToolStripMenuItem")
        '
        'Btn_AutoScale
        '
        resources.ApplyResources(Me.Btn_AutoScale, "Btn_AutoScale")
        Me.Btn_AutoScale.Name = "Btn_AutoScale"
        Me.Btn_AutoScale.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Lbl_DrawingTime
        '
        resources.ApplyResources(Me.Lbl_DrawingTime, "Lbl_DrawingTime")
        Me.Lbl_DrawingTime.Name = "Lbl_DrawingTime"
        '
        'Form_Chart
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Lbl_DrawingTime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Btn_AutoScale)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.Btn_Save)
        Me.Controls.Add(Me.Btn_stop)
        Me.Controls.Add(Me.Btn_Start)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form_Chart"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Start As System.Windows.Forms.Button
    Friend WithEvents Btn_stop As System.Windows.Forms.Button
    Friend WithEvents Btn_Save As System.Windows.Forms.Button
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphSetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_AutoScale As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_DrawingTime As System.Windows.Forms.Label
End Class

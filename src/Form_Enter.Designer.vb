<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Enter
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_Enter = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Btn_Enter
        '
        Me.Btn_Enter.Location = New System.Drawing.Point(12, 12)
        Me.Btn_Enter.Name = "Btn_Enter"
        Me.Btn_Enter.Size = New System.Drawing.Size(200, 50)
        Me.Btn_Enter.TabIndex = 0
        Me.Btn_Enter.Text = "Measure (Enter)"
        Me.Btn_Enter.UseVisualStyleBackColor = True
        '
        'Form_Enter
        '
        Me.AcceptButton = Me.Btn_Enter
        Me.ClientSize = New System.Drawing.Size(224, 74)
        Me.Controls.Add(Me.Btn_Enter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_Enter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter key measurement"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Btn_Enter As System.Windows.Forms.Button
End Class

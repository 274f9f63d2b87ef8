<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Comm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tbx_Command = New System.Windows.Forms.TextBox()
        Me.Btn_Send = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tbx_Reply = New System.Windows.Forms.TextBox()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Command"
        '
        'Tbx_Command
        '
        Me.Tbx_Command.Location = New System.Drawing.Point(80, 12)
        Me.Tbx_Command.Name = "Tbx_Command"
        Me.Tbx_Command.Size = New System.Drawing.Size(260, 20)
        Me.Tbx_Command.TabIndex = 0
        '
        'Btn_Send
        '
        Me.Btn_Send.Location = New System.Drawing.Point(350, 10)
        Me.Btn_Send.Name = "Btn_Send"
        Me.Btn_Send.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Send.TabIndex = 1
        Me.Btn_Send.Text = "Send"
        Me.Btn_Send.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Reply"
        '
        'Tbx_Reply
        '
        Me.Tbx_Reply.Location = New System.Drawing.Point(80, 42)
        Me.Tbx_Reply.Name = "Tbx_Reply"
        Me.Tbx_Reply.ReadOnly = True
        Me.Tbx_Reply.Size = New System.Drawing.Size(345, 20)
        Me.Tbx_Reply.TabIndex = 2
        '
        'Btn_Close
        '
        Me.Btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Close.Location = New System.Drawing.Point(350, 72)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Close.TabIndex = 3
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Form_Comm
        '
        Me.AcceptButton = Me.Btn_Send
        Me.CancelButton = Me.Btn_Close
        Me.ClientSize = New System.Drawing.Size(440, 106)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tbx_Command)
        Me.Controls.Add(Me.Btn_Send)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Tbx_Reply)
        Me.Controls.Add(Me.Btn_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Comm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send arbitrary command"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tbx_Command As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Send As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tbx_Reply As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
End Class

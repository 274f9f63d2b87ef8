''' <summary>
''' Sends one command typed by the user. A command holding "?" is a query and its reply is shown.
''' SendData adds the terminator.
''' </summary>
Public Class Form_Comm

    Private Sub Form_Comm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.SM
    End Sub

    Private Sub Btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send.Click
        Dim rcv As String = ""

        Btn_Send.Enabled = False
        If Tbx_Command.Text.Contains("?") Then
            Form_MEAS.WriteReadDataAndLog(Tbx_Command.Text, rcv, TimeoutDefault, True)
        Else
            Form_MEAS.WriteDataAndLog(Tbx_Command.Text)
        End If
        Tbx_Reply.Text = rcv
        Btn_Send.Enabled = True
    End Sub

End Class

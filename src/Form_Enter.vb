''' <summary>
''' Shown while a run is triggered by the Enter key: each press of Enter, or of the button, takes
''' one reading.
''' </summary>
Public Class Form_Enter

    Private Sub Form_Enter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.SM
    End Sub

    Private Sub Btn_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Enter.Click
        Form_MEAS.Sampling()
    End Sub

End Class

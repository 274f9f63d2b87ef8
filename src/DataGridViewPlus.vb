''' <summary>
''' The list grid of Form_ChartList. It does not raise CellValueChanged again while a handler of
''' that event is still running, so a handler that writes cells does not call itself.
''' </summary>
Public Class DataGridViewPlus
    Inherits DataGridView

    Private InCellValueChanged As Boolean = False

    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        If InCellValueChanged Then
            Return
        End If
        InCellValueChanged = True
        Try
            MyBase.OnCellValueChanged(e)
        Finally
            InCellValueChanged = False
        End Try
    End Sub

End Class

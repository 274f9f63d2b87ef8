Public Class Form_Version
    Private Sub Form_Version_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim thisVersion As System.Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
        Dim copyright As System.Reflection.AssemblyCopyrightAttribute

        Me.Icon = My.Resources.SM
        Lbl_Ver.Text = "Version " + thisVersion.ToString
        ' Needs an AssemblyCopyrightAttribute on the assembly, because GetCustomAttribute returns
        ' Nothing without one.
        copyright = System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly, GetType(System.Reflection.AssemblyCopyrightAttribute))
        Me.Lbl_copyright.Text = copyright.Copyright
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub

End Class

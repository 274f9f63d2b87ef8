' Applies the Language setting to the main thread's culture at startup, using the system's culture
' when the setting is "AUTO".
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Saved before any override, so it keeps the culture the process started with.
            Global.SMSampleApplication.Variable.defaultlang = System.Threading.Thread.CurrentThread.CurrentCulture.ToString()
            Dim culture_name As String
            If My.Settings.Language = "AUTO" Then
                culture_name = Global.SMSampleApplication.Variable.defaultlang
            Else
                culture_name = My.Settings.Language
            End If
            ' A neutral name such as "fr" becomes a specific culture such as "fr-FR".
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(culture_name)
            ' Resource lookups then use the same culture as formatting.
            System.Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture
        End Sub

    End Class

End Namespace

Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono writes a setting that still holds its default value as an empty value, which reads
        ''' back as "" or Color.Empty (the chart's trace colours) at the next start. Each setting is
        ''' given its own value first, so every one is written as it is.
        ''' </summary>
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub

    End Class

End Namespace

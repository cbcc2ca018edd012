Namespace My
    Partial Friend NotInheritable Class MySettings
        ' Mono's settings provider writes every setting on Save, an unread one as an empty value that
        ' then wins over its default at the next start (OPCoffset "" ends in CDbl("")): set each to its value.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each p As System.Configuration.SettingsProperty In Properties : Me(p.Name) = Me(p.Name) : Next
        End Sub
    End Class
End Namespace

Namespace My
    Partial Friend NotInheritable Class MySettings
        ' Mono writes a StringCollection that still holds its default as that default, even
        ' after Add; assigning it to itself before saving makes Mono write what it holds.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            Me.recentFiles = Me.recentFiles
        End Sub
    End Class
End Namespace

Namespace My

  Partial Friend NotInheritable Class MySettings

    ' Under Mono, Save writes an empty value for each setting that still holds its default, and
    ' the empty value is read back next time. Assigning each value first marks all as changed, so
    ' that all are written.
    Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
      For Each objProperty As System.Configuration.SettingsProperty In Me.Properties
        Me(objProperty.Name) = Me(objProperty.Name)
      Next
    End Sub

  End Class

End Namespace

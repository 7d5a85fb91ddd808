Public Class AppGlobal

    ''' <summary>
    ''' Sets each profile property that web.config declares back to its default and saves the profile.
    ''' </summary>
    Public Shared Sub ClearWebsiteProfileProperties(ByVal profile As ProfileCommon)
        For Each prop As SettingsProperty In ProfileBase.Properties
            profile(prop.Name) = New SettingsPropertyValue(prop).PropertyValue
        Next
        profile.Save()
    End Sub

End Class

Namespace SiteProfile

    ''' <summary>
    ''' The site's profile. Mono names the class it generates from web.config ProfileCommon too, and derives it from this one.
    ''' </summary>
    Public Class ProfileCommon
        Inherits System.Web.Profile.ProfileBase
    End Class

End Namespace

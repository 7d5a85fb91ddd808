' Master page for the landing pages: its buttons send the browser elsewhere, and its load handler
' stamps the current year into two footer texts. The reward-center, submit-reward and logo buttons
' check Request.IsAuthenticated. Signed-in users have their typed profile passed to
' AppGlobal.ClearWebsiteProfileProperties before the redirect, while anonymous users go to a login
' or default page.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class CydeTec_LORVOZAMasterLanding
    Inherits System.Web.UI.MasterPage

    ''' <summary>
    ''' Casts the request's profile to the typed ProfileCommon so the shared AppGlobal helper can be
    ''' given the typed object.
    ''' </summary>
    Protected ReadOnly Property Profile() As ProfileCommon
        Get
            Return CType(Context.Profile, ProfileCommon)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    ''' <summary>
    ''' The target has no "~" prefix, so it is used as an absolute external address rather than
    ''' resolved against the application root.
    ''' </summary>
    Protected Sub btnActivateCard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnActivateCard.Click
        HttpContext.Current.Response.Redirect("https://www.consumercardaccess.com/tirereward")
    End Sub

    Protected Sub btnFAQ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFAQ.Click
        HttpContext.Current.Response.Redirect("~/CydeTec/FAQ.aspx")
    End Sub

    Protected Sub btnContactUs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnContactUs.Click
        HttpContext.Current.Response.Redirect("~/CydeTec/ContactUs.aspx")

    End Sub

    ''' <summary>
    ''' The profile call must come before Redirect, because Redirect ends the response by default
    ''' and later lines would not run.
    ''' </summary>
    Protected Sub btnMyRewardCenter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMyRewardCenter.Click
        If Request.IsAuthenticated Then
            AppGlobal.ClearWebsiteProfileProperties(Profile)
            HttpContext.Current.Response.Redirect("~/CydeTec/User/Dashboard.aspx")
        Else
            HttpContext.Current.Response.Redirect("~/CydeTec/Login.aspx")
        End If
    End Sub

    Protected Sub btnSubmitReward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmitReward.Click
        If Request.IsAuthenticated Then
            AppGlobal.ClearWebsiteProfileProperties(Profile)
            HttpContext.Current.Response.Redirect("~/CydeTec/Step1.aspx")
        Else
            HttpContext.Current.Response.Redirect("~/CydeTec/login.aspx")
        End If
    End Sub

    ''' <summary>
    ''' The logo is an image button, hence ImageClickEventArgs; anonymous users return to the
    ''' default page instead of login.
    ''' </summary>
    Protected Sub btnLogo_Click(ByVal sender As Object, ByVal e As ImageClickEventArgs) Handles btnLogo.Click
        If Request.IsAuthenticated Then
            AppGlobal.ClearWebsiteProfileProperties(Profile)
            HttpContext.Current.Response.Redirect("~/CydeTec/user/dashboard.aspx")
        Else
            HttpContext.Current.Response.Redirect("~/CydeTec/default.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' The year comes from the server clock on each load, so the footer rolls over without
        ' edits. Label.Text is written unencoded, so "&copy;" renders as the symbol.
        lblCopyFooter.Text = "&copy; " & DatePart(DateInterval.Year, Now) & " Northwind Tires, LLC"
        lnkPoweredBy.Text = "&copy; " & DatePart(DateInterval.Year, Now) & " Powered by Contoso Digital LLC"

    End Sub

End Class

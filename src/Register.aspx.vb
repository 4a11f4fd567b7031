Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Security

Partial Public Class Register
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Uses the query's ReturnUrl as the continue target, which CreatedUser checks before
        ' redirecting.
        RegisterUser.ContinueDestinationPageUrl = Request.QueryString("ReturnUrl")
    End Sub

    Protected Sub RegisterUser_CreatedUser(ByVal sender As Object, ByVal e As EventArgs) Handles RegisterUser.CreatedUser
        ' Signs the new user in with a non-persistent cookie.
        FormsAuthentication.SetAuthCookie(RegisterUser.UserName, False)

        Dim continueUrl As String = RegisterUser.ContinueDestinationPageUrl
        If String.IsNullOrEmpty(continueUrl) OrElse Not continueUrl.StartsWith("/") OrElse continueUrl.StartsWith("//") OrElse continueUrl.StartsWith("/\") Then
            continueUrl = "~/"
        End If
        ' Redirect ends the response here by default.
        Response.Redirect(continueUrl)
    End Sub
End Class

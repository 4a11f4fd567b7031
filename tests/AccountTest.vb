Imports Xunit

Public Class AccountTest
    ''' <summary>
    ''' Returns "u" plus the first 12 hex digits of a hyphen-free GUID (13 characters), so each call
    ''' almost surely yields a name that no earlier run has registered in the shared database.
    ''' </summary>
    Private Shared Function NuovoNome() As String
        Return "u" & Guid.NewGuid.ToString("N").Substring(0, 12)
    End Function

    ''' <summary>
    ''' Posts the registration form of the page sito last opened, using the CreateUserWizard's
    ''' WebForms field names and an email built from the name.
    ''' </summary>
    Private Shared Sub Registra(ByVal sito As Sito, ByVal nome As String, ByVal password As String)
        sito.Invia("RegisterUser$ctl02$UserName", nome, "RegisterUser$ctl02$Password", password, "RegisterUser$ctl02$ConfirmPassword", password,
                   "RegisterUser$ctl02$Email", nome & "@example.org", "RegisterUser$CustomNavigationTemplateContainerID0$StepNextButtonButton", "Create User")
    End Sub

    ''' <summary>
    ''' Each call starts from a new Sito, so it has its own cookies and no earlier login carries
    ''' over; the ReturnUrl is About.aspx, where a successful login is expected to land.
    ''' </summary>
    Private Shared Function Accedi(ByVal nome As String, ByVal password As String) As Sito
        Dim sito As New Sito
        sito.Apri("Login.aspx?ReturnUrl=%2fAbout.aspx")
        sito.Invia("LoginUser$UserName", nome, "LoginUser$Password", password, "LoginUser$LoginButton", "Log In")
        Return sito
    End Function

    <Fact>
    Public Sub RegistrazioneAccedeERifiutaNomiPresiEPasswordCorte()
        Dim nome = NuovoNome(), sito As New Sito
        ' The ReturnUrl here points to an external absolute address, and the assertion below
        ' expects to land on the site root instead.
        sito.Apri("Register.aspx?ReturnUrl=http%3a%2f%2fexample.org%2faltrove")
        Registra(sito, nome, "segreto1")
        Assert.Equal("http://127.0.0.1:8080/", sito.Url.ToString)
        ' Staying on ChangePassword.aspx rather than being sent to Login shows the registration
        ' left this session logged in.
        sito.Apri("ChangePassword.aspx")
        Assert.Equal("/ChangePassword.aspx", sito.Url.PathAndQuery)

        ' A second client without cookies tries the taken name and then a 5-character password,
        ' expecting the duplicate-name and minimum-length messages.
        Dim altro As New Sito
        altro.Apri("Register.aspx")
        Registra(altro, nome, "segreto2")
        Assert.Contains("Please enter a different user name.", altro.Html)
        Registra(altro, NuovoNome(), "corta")
        Assert.Contains("Password length minimum: 6.", altro.Html)
    End Sub

    <Fact>
    Public Sub AccessoConPasswordGiustaVaAlReturnUrl()
        Dim nome = NuovoNome()
        Dim sito = Accedi(nome, "segreto1")
        ' Before registration the login fails, and the page's register link keeps the same
        ' ReturnUrl.
        Assert.Contains("Your login attempt was not successful.", sito.Html)
        Assert.Contains("href=""Register.aspx?ReturnUrl=%2fAbout.aspx""", sito.Html)
        sito.Apri("Register.aspx")
        Registra(sito, nome, "segreto1")

        sito = Accedi(nome, "segreto1")
        Assert.Equal("/About.aspx", sito.Url.PathAndQuery)
        Assert.Contains("Prova di ricerca", sito.Html)
    End Sub

    <Fact>
    Public Sub CambioPasswordDaAnonimoFinoAllaPaginaDiSuccesso()
        Dim nome = NuovoNome(), sito As New Sito
        sito.Apri("ChangePassword.aspx")
        ' Anonymous access is redirected to Login with the page as ReturnUrl, and registering with
        ' that ReturnUrl returns there.
        Assert.Equal("/Login.aspx?ReturnUrl=%2fChangePassword.aspx", sito.Url.PathAndQuery)
        sito.Apri("Register.aspx?ReturnUrl=%2fChangePassword.aspx")
        Registra(sito, nome, "vecchia1")
        Assert.Equal("/ChangePassword.aspx", sito.Url.PathAndQuery)

        ' Name and value alternate as Invia expects, and the first attempt uses a wrong current
        ' password.
        Dim campi = {"ChangeUserPassword$ChangePasswordContainerID$CurrentPassword", "sbagliata",
                     "ChangeUserPassword$ChangePasswordContainerID$NewPassword", "nuova12",
                     "ChangeUserPassword$ChangePasswordContainerID$ConfirmNewPassword", "nuova12",
                     "ChangeUserPassword$ChangePasswordContainerID$ChangePasswordPushButton", "Change Password"}
        sito.Invia(campi)
        Assert.Contains("Password incorrect or New Password invalid.", sito.Html)
        ' Index 1 holds the CurrentPassword value; with the right one the success view appears,
        ' and its Continue button leads to ChangePasswordSuccess.aspx.
        campi(1) = "vecchia1"
        sito.Invia(campi)
        sito.Invia("ChangeUserPassword$SuccessContainerID$ContinuePushButton", "Continue")
        Assert.Equal("/ChangePasswordSuccess.aspx", sito.Url.PathAndQuery)

        ' Only the new password logs in now; the old one is rejected.
        Assert.Equal("/About.aspx", Accedi(nome, "nuova12").Url.PathAndQuery)
        Assert.Contains("Your login attempt was not successful.", Accedi(nome, "vecchia1").Html)
    End Sub
End Class

' Stand-in per l'archivio degli utenti: SqlMembershipProvider vuole l'aspnetdb di SQL Server, che qui non gira,
' e NuGet non serve un provider per MariaDB. Sostituisce solo ciò che chiamano i controlli Login, CreateUserWizard
' e ChangePassword; gli utenti stanno nella tabella Utenti del database del sito, con le password in hash.
Public Class MembershipMariaDB
    Inherits System.Web.Security.SqlMembershipProvider

    Private connessione As String

    Public Overrides Sub Initialize(ByVal name As String, ByVal config As System.Collections.Specialized.NameValueCollection)
        connessione = System.Configuration.ConfigurationManager.ConnectionStrings(config("connectionStringName")).ConnectionString
        MyBase.Initialize(name, config)
    End Sub

    'Una SELECT dà il primo valore, le altre istruzioni le righe trovate; i valori vanno in @p0, @p1, ...
    Private Function Esegui(ByVal sql As String, ByVal ParamArray valori() As Object) As Object
        Using cn As New MySqlConnection(connessione), cmd As New MySqlCommand(sql, cn)
            For i = 0 To valori.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valori(i))
            Next
            cn.Open()
            If sql.StartsWith("SELECT") Then Return cmd.ExecuteScalar()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Shared Function Hash(ByVal nome As String, ByVal password As String) As String
        Using sha = System.Security.Cryptography.SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(nome & ":" & password)))
        End Using
    End Function

    Public Overrides Function CreateUser(ByVal username As String, ByVal password As String, ByVal email As String, ByVal passwordQuestion As String, ByVal passwordAnswer As String, ByVal isApproved As Boolean, ByVal providerUserKey As Object, ByRef status As MembershipCreateStatus) As MembershipUser
        If password.Length < MinRequiredPasswordLength Then
            status = MembershipCreateStatus.InvalidPassword
        ElseIf Esegui("INSERT IGNORE INTO Utenti VALUES (@p0, @p1, @p2)", username, Hash(username, password), email) = 0 Then
            status = MembershipCreateStatus.DuplicateUserName
        Else
            status = MembershipCreateStatus.Success
            Return GetUser(username, False)
        End If
        Return Nothing
    End Function

    Public Overrides Function ValidateUser(ByVal username As String, ByVal password As String) As Boolean
        Return Esegui("SELECT COUNT(*) FROM Utenti WHERE Nome = @p0 AND Hash = @p1", username, Hash(username, password)) > 0
    End Function

    Public Overrides Function GetUser(ByVal username As String, ByVal userIsOnline As Boolean) As MembershipUser
        Dim email = Esegui("SELECT Email FROM Utenti WHERE Nome = @p0", username)
        If email Is Nothing Then Return Nothing
        Return New MembershipUser(Name, username, username, email.ToString, "", "", True, False, Date.Now, Date.Now, Date.Now, Date.Now, Date.Now)
    End Function

    Public Overrides Function ChangePassword(ByVal username As String, ByVal oldPassword As String, ByVal newPassword As String) As Boolean
        Return newPassword.Length >= MinRequiredPasswordLength AndAlso
            Esegui("UPDATE Utenti SET Hash = @p2 WHERE Nome = @p0 AND Hash = @p1", username, Hash(username, oldPassword), Hash(username, newPassword)) = 1
    End Function
End Class

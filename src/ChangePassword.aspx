<%@ Page Language="vb" AutoEventWireup="false" Inherits="Prova_dgv.ChangePassword" %>
<html>
<head><title>Cambio password</title></head>
<body>
<form runat="server">
<asp:ChangePassword ID="ChangeUserPassword" runat="server" SuccessPageUrl="~/ChangePasswordSuccess.aspx" ContinueDestinationPageUrl="~/ChangePasswordSuccess.aspx" />
</form>
</body>
</html>

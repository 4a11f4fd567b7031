<%@ Page Language="vb" AutoEventWireup="false" Inherits="Prova_dgv.Login" %>
<html>
<head><title>Accesso</title></head>
<body>
<form runat="server">
<asp:Login ID="LoginUser" runat="server" />
<asp:HyperLink ID="RegisterHyperLink" runat="server" Text="Registrati" />
</form>
</body>
</html>

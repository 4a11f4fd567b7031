<%@ Page Language="vb" AutoEventWireup="false" Inherits="Prova_dgv.Register" %>
<html>
<head><title>Registrazione</title></head>
<body>
<form runat="server">
<asp:CreateUserWizard ID="RegisterUser" runat="server">
<WizardSteps><asp:CreateUserWizardStep ID="RegisterUserWizardStep" runat="server" /></WizardSteps>
</asp:CreateUserWizard>
</form>
</body>
</html>

<%@ Page Language="vb" AutoEventWireup="false" Inherits="Prova_dgv._Default" %>
<html>
<head><meta charset="utf-8" /><title>Prodotti</title></head>
<body>
<form runat="server">
<asp:Label ID="lblNomeProdotto" runat="server" AssociatedControlID="txtNomeProdotto" Text="Nome prodotto" />
<asp:TextBox ID="txtNomeProdotto" runat="server" />
<asp:Label ID="lblQuantita" runat="server" AssociatedControlID="txtQuantita" Text="Quantità ordinata" />
<asp:TextBox ID="txtQuantita" runat="server" />
<asp:Button ID="btnRicerca" runat="server" Text="Ricerca" />
<asp:Button ID="btnReset" runat="server" Text="Reset" />
<asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:Provadgv %>"
 ProviderName="<%$ ConnectionStrings:Provadgv.ProviderName %>" SelectCommand="SELECT * FROM Prodotti" />
<asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" />
</form>
</body>
</html>

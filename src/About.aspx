<%@ Page Language="vb" AutoEventWireup="false" Inherits="Prova_dgv.About" %>
<html>
<head><title>Informazioni</title></head>
<body>
<p>Prova di ricerca nei prodotti con una GridView.</p>
</body>
</html>

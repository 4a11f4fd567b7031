<%@ Page Language="vb" AutoEventWireup="false" Inherits="Prova_dgv.ChangePasswordSuccess" %>
<html>
<head><meta charset="utf-8" /><title>Password cambiata</title></head>
<body>
<p>La password è stata cambiata.</p>
</body>
</html>

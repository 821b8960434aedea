<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.ErrorPage" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Errore</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="formErr" runat="server">
  <h3>Si è verificato un errore</h3>
  <asp:Label ID="lblError" runat="server" CssClass="errore" />
  <p><a href="Main.aspx" target="_top">Torna alla pagina principale</a></p>
</form>
</body>
</html>

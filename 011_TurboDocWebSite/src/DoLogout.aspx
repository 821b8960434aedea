<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.DoLogout" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Uscita</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="ScriptManager1" runat="server" />
  <p class="messaggio">Disconnessione in corso...</p>
  <asp:Timer ID="Timer1" runat="server" Interval="1500" />
</form>
</body>
</html>

<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Preview" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Anteprima</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmPreview" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" />
</form>
</body>
</html>

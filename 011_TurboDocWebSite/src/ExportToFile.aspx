<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.ExportToFile" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Esportazione</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" />
  <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
</form>
</body>
</html>

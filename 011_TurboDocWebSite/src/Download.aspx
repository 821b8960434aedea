<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Download" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>TurboDoc Web - Download</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmDownload" runat="server"></form>
</body>
</html>

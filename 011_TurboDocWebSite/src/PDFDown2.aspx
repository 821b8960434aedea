<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Pdfdown2" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>TurboDoc Web - Documento</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body style="margin:0">
<form id="form1" runat="server">
  <iframe id="FramePrew" runat="server" style="width:100%;height:95vh;border:0"></iframe>
</form>
</body>
</html>

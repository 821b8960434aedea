<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite._Default" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server"><p><a href="Main.aspx">TurboDoc Web</a></p><script type="text/javascript">location.replace('Main.aspx');</script></form>
</body>
</html>

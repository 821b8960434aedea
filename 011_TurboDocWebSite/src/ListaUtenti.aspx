<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.ListaUtenti" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Utenti</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="ScriptManager1" runat="server" />
  <asp:Panel ID="Panel1" runat="server">
    <asp:Panel ID="Panel2" runat="server" ScrollBars="Auto" Height="280px">
      <asp:CheckBoxList ID="CheckUser" runat="server" />
    </asp:Panel>
    <asp:Button ID="CmdOk" runat="server" Text="OK" />
  </asp:Panel>
</form>
</body>
</html>

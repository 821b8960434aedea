<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Allegati" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Allegati</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmAllegati" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" />
  <asp:UpdatePanel ID="UpdateAllegati" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <b>Allegati</b><br />
    <asp:ListBox ID="ListAllegati" runat="server" Rows="6" Width="300" />
    <br />
    <asp:Button ID="CmdVisAll" runat="server" Text="Visualizza" />
    <asp:Button ID="CmdDown" runat="server" Text="Scarica" />
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="UpdatePrew" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <iframe id="FramePrew" runat="server" class="frame" frameborder="0"></iframe>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

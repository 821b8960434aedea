<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.prova" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Lista</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="sm" runat="server" />
  <asp:TextBox ID="txtb" runat="server" />
  <asp:TextBox ID="text" runat="server" Visible="false" />
  <asp:Button ID="button" runat="server" Text="Cerca" />
  <asp:UpdatePanel ID="UpdatePanel1" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:HiddenField ID="HF" runat="server" />
    <asp:HiddenField ID="Codice" runat="server" />
    <asp:Label ID="label" runat="server" />
    <asp:Panel ID="PnlCodici" runat="server" ScrollBars="Auto" Height="280px">
      <asp:Table ID="TblCod" runat="server" CssClass="griglia" />
    </asp:Panel>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.List" %>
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
  <asp:Label ID="LblCod" runat="server" Text="Ricerca" />
  <asp:Label ID="txtRet" runat="server" style="display:none" />
  <asp:Label ID="txtOrd" runat="server" style="display:none" />
  <asp:TextBox ID="text" runat="server" Visible="false" />
  <asp:TextBox ID="txtb" runat="server" />
  <asp:Button ID="button" runat="server" Text="Cerca" />
  <asp:Panel ID="Panel1" runat="server" Width="540px">
    <asp:UpdatePanel ID="UpdatePanel1" runat="server" UpdateMode="Conditional"><ContentTemplate>
      <asp:HiddenField ID="HF" runat="server" />
      <asp:HiddenField ID="Codice" runat="server" />
      <asp:Label ID="label" runat="server" />
      <asp:Panel ID="PnlCodici" runat="server" ScrollBars="Auto" Height="280px">
        <asp:Table ID="TblCod" runat="server" CssClass="griglia" />
      </asp:Panel>
      <asp:Label ID="Label1" runat="server" Text="Doppio clic su una riga per sceglierla" />
    </ContentTemplate></asp:UpdatePanel>
  </asp:Panel>
</form>
</body>
</html>

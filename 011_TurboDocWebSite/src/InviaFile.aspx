<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.InviaFile" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>TurboDoc Web - Invio file</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" EnablePartialRendering="false" />
  <asp:Panel ID="Pnl" runat="server">
    <asp:UpdatePanel ID="UpdatePanel1" runat="server" UpdateMode="Conditional"><ContentTemplate>
      <asp:Label ID="Label2" runat="server" Text="Invio file al documento" />
      <asp:Panel ID="Tmp" runat="server">
        <asp:Label ID="LblErr" runat="server" CssClass="errore" />
        <asp:Label ID="LblMsg" runat="server" CssClass="messaggio" />
      </asp:Panel>
      <asp:UpdateProgress ID="UpdateProgress2" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
      <br />
      <asp:FileUpload ID="FileUpload1" runat="server" />
      <asp:Button ID="btnUpload" runat="server" Text="Invia" OnClick="UFile" />
    </ContentTemplate></asp:UpdatePanel>
  </asp:Panel>
</form>
</body>
</html>

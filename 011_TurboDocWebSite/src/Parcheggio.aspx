<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Parcheggio" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>TurboDoc Web - Qualifica</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="sm" runat="server" EnablePartialRendering="false" />
  <asp:UpdatePanel ID="UpdateUpload" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
    <cute:Uploader ID="FileUpload2" runat="server" InsertText="Carica" />
    <asp:HiddenField ID="HRowSel" runat="server" />
    <asp:HiddenField ID="HIdRowSel" runat="server" />
    <asp:Panel ID="PnlMain" runat="server">
      <asp:Label ID="Lbl1" runat="server" />
      <asp:Table ID="GrdFile" runat="server" CssClass="griglia" />
    </asp:Panel>
    <asp:Label ID="LblMsg" runat="server" CssClass="messaggio" />
    <asp:CheckBoxList ID="ListaFile" runat="server" style="display:none" />
    <asp:Panel ID="PnlCmd" runat="server">
      <asp:Button ID="CmdSelDesel" runat="server" Text="Seleziona Tutto" />
      <asp:Button ID="CmdParcheggia" runat="server" Text="Parcheggia tutti" />
      <asp:Button ID="CmdParcSing" runat="server" Text="Parcheggia uno" />
      <asp:Button ID="CmdTermina" runat="server" Text="Termina" />
    </asp:Panel>
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="UpdParcSing" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <iframe id="Frame" runat="server" class="frame" frameborder="0"></iframe>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

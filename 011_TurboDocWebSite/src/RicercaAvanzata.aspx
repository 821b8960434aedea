<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.RicercaAvanzata" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Ricerca avanzata</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmRicercaAvanzata" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" />
  <asp:UpdatePanel ID="UpdatePanel" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Panel ID="PnlListDoc" runat="server">
      <asp:Table ID="Table1" runat="server" />
      <asp:CheckBoxList ID="ListDoc" runat="server" AutoPostBack="true" RepeatDirection="Horizontal" />
    </asp:Panel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="PannelloRicerca" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <iframe id="FrameRicerca" runat="server" class="contenuto" frameborder="0"></iframe>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

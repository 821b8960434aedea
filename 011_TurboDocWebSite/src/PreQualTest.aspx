<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.PreQualTest" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Distinta testuale</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager" runat="server" />
  <asp:Label ID="lblMsg" runat="server" CssClass="messaggio" />
  Righe
  <asp:TextBox ID="txtRiga" runat="server" Width="40" />
  <asp:Button ID="CmdLista" runat="server" Text="Fornitori" />
  <asp:Button ID="Refresh" runat="server" Text="Aggiorna" />
  <asp:Button ID="CmdAddRiga" runat="server" Text="Aggiungi righe" />
  <asp:UpdatePanel ID="PannelloTabella" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Label ID="Titolo" runat="server" />
    <asp:Panel ID="PnlMain" runat="server">
      <asp:TextBox ID="TxtRighe" runat="server" Visible="false" />
      <asp:Table ID="Table1" runat="server" CssClass="griglia" />
    </asp:Panel>
    <asp:Button ID="CmdConferma" runat="server" Text="Conferma" />
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="UpdatePanelList" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Button ID="Button2" runat="server" Text="" style="display:none" />
    <asp:Panel ID="Panel2" runat="server" CssClass="popup">
      <asp:Panel ID="Panel4" runat="server">
        <iframe id="FrmList" runat="server" class="lista" frameborder="0"></iframe>
      </asp:Panel>
      <asp:Button ID="Button3" runat="server" Text="Chiudi" />
    </asp:Panel>
    <ajaxToolkit:ModalPopupExtender ID="PopUpList" runat="server" TargetControlID="Button2" PopupControlID="Panel2" />
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

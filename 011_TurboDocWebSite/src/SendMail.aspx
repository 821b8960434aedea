<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.SendMail" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Invio</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmSend" runat="server">
  <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
  <asp:Panel ID="Pmail" runat="server">
    <table><tr><td>Documento</td><td>
    <asp:TextBox ID="txtIdDoc" runat="server" ReadOnly="true" Width="80" />
    </td></tr><tr><td>
    <asp:Button ID="CmdA" runat="server" Text="A..." />
    </td><td>
    <asp:TextBox ID="txtDest" runat="server" Width="400" />
    </td></tr><tr><td>Oggetto</td><td>
    <asp:TextBox ID="TxtOggetto" runat="server" Width="400" />
    </td></tr><tr><td>Testo</td><td>
    <asp:TextBox ID="TxtTesto" runat="server" TextMode="MultiLine" Rows="6" Columns="60" />
    </td></tr></table>
    <asp:Button ID="BtnSend" runat="server" Text="Invia" />
    <asp:Label ID="lblErr" runat="server" CssClass="errore" />
  </asp:Panel>
  <asp:Button ID="Button1" runat="server" Text="" style="display:none" />
  <asp:Panel ID="Panel1" runat="server" CssClass="popup">
    <asp:Panel ID="Panel3" runat="server">
      <iframe id="FrmListaUte" runat="server" style="width:300px;height:220px;border:0" frameborder="0"></iframe>
    </asp:Panel>
    <asp:Button ID="CancelButton" runat="server" Text="Annulla" />
  </asp:Panel>
  <ajaxToolkit:ModalPopupExtender ID="ModalPopupExtender" runat="server" TargetControlID="Button1" PopupControlID="Panel1" />
</form>
</body>
</html>

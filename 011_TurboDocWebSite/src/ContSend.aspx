<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.WebForm1" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Invio</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmInserimento" runat="server">
  <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
  <asp:UpdatePanel ID="UpdatePanelSend" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Button ID="Button1" runat="server" Text="" style="display:none" />
    <asp:Panel ID="Panel1" runat="server" CssClass="popup">
      <asp:Panel ID="Panel3" runat="server">
        <iframe id="FrmSendMail" runat="server" style="width:760px;height:460px;border:0"></iframe>
      </asp:Panel>
      <asp:Button ID="CancelButton" runat="server" Text="Chiudi" />
    </asp:Panel>
    <ajaxToolkit:ModalPopupExtender ID="ModalPopupExtender" runat="server" TargetControlID="Button1" PopupControlID="Panel1" CancelControlID="CancelButton" />
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Inserimento" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Inserimento</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmInserimento" runat="server">
  <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" EnablePartialRendering="false" />
  <asp:Label ID="lblMessage" runat="server" CssClass="messaggio" />
  <asp:Panel ID="PnlIns" runat="server">
    <asp:UpdatePanel ID="UpdateInserimento" runat="server" UpdateMode="Conditional"><ContentTemplate>
      <asp:Table ID="TableDoc" runat="server" />
    </ContentTemplate></asp:UpdatePanel>
    <table><tr><td valign="top">
    <asp:UpdatePanel ID="UpdateAllegati" runat="server" UpdateMode="Conditional"><ContentTemplate>
      <b>Allegati</b><br />
      <asp:ListBox ID="ListAllegati" runat="server" Rows="4" Width="260" />
      <br />
      <asp:FileUpload ID="FileUpload1" runat="server" />
      <br />
      <asp:Button ID="CmdDel" runat="server" Text="Rimuovi allegato" />
      <asp:Button ID="CmdVisAll" runat="server" Text="Visualizza allegato" />
    </ContentTemplate></asp:UpdatePanel>
    </td><td valign="top">
    <b>Documento</b><br />
    <asp:Button ID="CmdVisDoc" runat="server" Text="Carica e visualizza documento" />
    <br />
    <asp:Button ID="CmdInserisci" runat="server" Text="Inserisci" />
    <asp:Button ID="CmdInsSend" runat="server" Text="Inserisci e invia" />
    </td></tr></table>
  </asp:Panel>
  <asp:UpdatePanel ID="UpdatePreview" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:UpdateProgress ID="UpdateProgress2" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
    <asp:FileUpload ID="FileUpload2" runat="server" />
    <asp:Label ID="LblDoc" runat="server" />
    <asp:CustomValidator ID="CustomValidator2" runat="server" ErrorMessage="File oltre 3 MB" />
    <iframe id="FramePrew" runat="server" class="frame" frameborder="0"></iframe>
  </ContentTemplate></asp:UpdatePanel>
  <asp:HiddenField ID="HIdDoc" runat="server" />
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

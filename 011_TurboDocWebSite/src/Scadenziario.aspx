<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Scadenziario" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Scadenziario</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="frmScad" runat="server">
  <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
  <asp:HiddenField ID="HFSca" runat="server" />
  <asp:HiddenField ID="HFManualSca" runat="server" />
  <asp:Label ID="lblMessage" runat="server" CssClass="messaggio" />
  <asp:Panel ID="Contenitore" runat="server">
    <asp:Panel ID="PnlTabAuto" runat="server">
      <table><tr><td>Tipo</td><td>
      <asp:DropDownList ID="TipoScad" runat="server"><asp:ListItem Value="RB">RB - Ricevuta bancaria</asp:ListItem><asp:ListItem Value="RD">RD - Rimessa diretta</asp:ListItem><asp:ListItem Value="BB">BB - Bonifico bancario</asp:ListItem></asp:DropDownList>
      </td><td>Prima scadenza</td><td>
      <asp:TextBox ID="DtPriScad" runat="server" onblur="return ValidateDate(this,this.form.name);" />
      </td><td>Numero rate</td><td>
      <asp:TextBox ID="TxtNScad" runat="server" Width="40" />
      </td><td>
      <asp:Button ID="BtnCalRate" runat="server" Text="Calcola rate" />
      </td></tr><tr><td>Centro di costo</td><td>
      <asp:TextBox ID="TxtCC" runat="server" />
      <asp:Button ID="Button4" runat="server" Text="..." />
      </td><td colspan="4">
      <asp:TextBox ID="TxtDesCC" runat="server" Width="300" />
      </td></tr><tr><td>Commessa</td><td>
      <asp:TextBox ID="TxtCM" runat="server" />
      <asp:Button ID="Button5" runat="server" Text="..." />
      </td><td colspan="4">
      <asp:TextBox ID="TxtDesCM" runat="server" Width="300" />
      </td></tr></table>
    </asp:Panel>
    <asp:UpdatePanel ID="UpdatePanelScadenze" runat="server" UpdateMode="Conditional"><ContentTemplate>
      <asp:Panel ID="PnlGrid" runat="server">
        Importo
        <asp:TextBox ID="TxtImporto" runat="server" />
        <asp:Table ID="TableScad" runat="server" CssClass="griglia" />
        <asp:Button ID="BtnAddRow" runat="server" Text="Aggiungi riga" />
        <asp:Button ID="cmdSalvaRiga" runat="server" Text="Salva riga" OnClientClick="return SalvaRigaManuale();" />
        <asp:TextBox ID="TxtRighe" runat="server" Visible="false" />
      </asp:Panel>
    </ContentTemplate></asp:UpdatePanel>
    <asp:Button ID="BtnConfAll" runat="server" Text="Conferma" />
  </asp:Panel>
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

<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Ricerca" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>TurboDoc Web - Ricerca</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmRicerca" runat="server">
  <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
  <asp:UpdatePanel ID="UpdateRicerca" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Button ID="CmdRicerca" runat="server" Text="Cerca" />
    <ajaxToolkit:TabContainer ID="Tabs" runat="server">
      <ajaxToolkit:TabPanel ID="TabGrd" runat="server" HeaderText="Generale">
        <asp:Panel ID="PnlGen" runat="server">
          <asp:Table ID="tblViewGen" runat="server" />
          <table><tr><td>Stato documento</td><td>
          <asp:DropDownList ID="CboStatoDoc" runat="server"><asp:ListItem>Tutti</asp:ListItem><asp:ListItem>Parcheggiato</asp:ListItem><asp:ListItem>Fascicolato</asp:ListItem><asp:ListItem>Archiviato</asp:ListItem><asp:ListItem>Sospeso</asp:ListItem><asp:ListItem>Qualificato</asp:ListItem><asp:ListItem>Archiviato Gestionale</asp:ListItem><asp:ListItem>Documento Web</asp:ListItem><asp:ListItem>Parcheggiato Web</asp:ListItem><asp:ListItem>Parcheggiato Web da completare</asp:ListItem></asp:DropDownList>
          </td></tr><tr><td>Testo libero</td><td>
          <asp:TextBox ID="TxtRicFree" runat="server" Width="300" onkeyup="var c=document.getElementById(this.id.replace('TxtRicFree','CboRicFree'));c.style.display=this.value?'':'none';" />
          <asp:DropDownList ID="CboRicFree" runat="server"><asp:ListItem Value="0">Frase</asp:ListItem><asp:ListItem Value="1">Parole</asp:ListItem></asp:DropDownList>
          </td></tr></table>
        </asp:Panel>
      </ajaxToolkit:TabPanel>
      <ajaxToolkit:TabPanel ID="TabChiavi" runat="server" HeaderText="Chiavi">
        <asp:Panel ID="PnlRic" runat="server">
          <asp:Table ID="TblRic" runat="server" />
        </asp:Panel>
      </ajaxToolkit:TabPanel>
      <ajaxToolkit:TabPanel ID="TabDati" runat="server" HeaderText="Dati aggiuntivi">
        <asp:Panel ID="PnlDatiAgg" runat="server">
          <asp:Table ID="TblDatiAgg" runat="server" />
        </asp:Panel>
      </ajaxToolkit:TabPanel>
      <ajaxToolkit:TabPanel ID="TabRicAvan" runat="server" HeaderText="Avanzata">
        <asp:Panel ID="PnlRicAv" runat="server">
          <table><tr><td>Utente</td><td>
          <asp:DropDownList ID="CboUserWeb" runat="server" />
          </td></tr><tr><td>Dalla data</td><td>
          <asp:TextBox ID="TxtDaData" runat="server" AutoPostBack="true" />
          </td></tr><tr><td>Alla data</td><td>
          <asp:TextBox ID="TxtAData" runat="server" AutoPostBack="true" />
          </td></tr><tr><td colspan="2">
          <asp:CheckBox ID="ChkOnlyWebDoc" runat="server" AutoPostBack="true" Text="Solo documenti web" />
          </td></tr></table>
        </asp:Panel>
      </ajaxToolkit:TabPanel>
    </ajaxToolkit:TabContainer>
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

<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.AdminPage" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>TurboDoc Web - Amministrazione</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
  <h3>Amministrazione</h3>
  <fieldset><legend>Diritti web degli utenti</legend>
  <asp:UpdatePanel ID="UpdParam" runat="server" UpdateMode="Conditional"><ContentTemplate>
    Utente
    <asp:DropDownList ID="cboUser" runat="server" AutoPostBack="true" />
    <asp:Panel ID="PnlParam" runat="server">
      <table>
      <tr><td>
      <asp:CheckBox ID="ChkConfSend" runat="server" Text="Conferma e invio" />
      </td></tr><tr><td>
      <asp:CheckBox ID="ChkDistintaTestuale" runat="server" Text="Distinta testuale" />
      </td></tr><tr><td>
      <asp:CheckBox ID="ChkInsertMulti" runat="server" Text="Inserimento multiplo" />
      </td></tr><tr><td>
      <asp:CheckBox ID="ChkLimite" runat="server" Text="Limite di upload giornaliero" onclick="document.getElementById('txtLimit').disabled=!this.checked;" />
      <asp:TextBox ID="txtLimit" runat="server" Width="60" />
      </td></tr><tr><td>
      <asp:CheckBox ID="ChkSearchAllUser" runat="server" Text="Ricerca sui documenti di tutti gli utenti" />
      </td></tr></table>
      <asp:UpdateProgress ID="UpdateProgress2" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
      <asp:Label ID="lblMsg" runat="server" CssClass="messaggio" />
      <br />
      <asp:Button ID="CmdSave" runat="server" Text="Salva" />
    </asp:Panel>
  </ContentTemplate></asp:UpdatePanel>
  </fieldset>
  <fieldset><legend>Registro degli accessi web</legend>
  <table><tr><td>
  <asp:Label ID="Label5" runat="server" Text="Filtri" />
  </td></tr><tr><td>
  <asp:Label ID="Label4" runat="server" Text="Utente" />
  </td><td>
  <asp:DropDownList ID="cboUserParam" runat="server" />
  </td><td>
  <asp:Label ID="Label6" runat="server" Text="Società" />
  </td><td>
  <asp:DropDownList ID="cboSoc" runat="server" />
  </td></tr><tr><td>
  <asp:Label ID="Label1" runat="server" Text="Dalla data" />
  </td><td>
  <asp:TextBox ID="txtDaData" runat="server" onblur="return ValidateDate(this,this.form.name);" />
  </td><td>
  <asp:Label ID="Label2" runat="server" Text="Alla data" />
  </td><td>
  <asp:TextBox ID="txtAData" runat="server" onblur="return ValidateDate(this,this.form.name);" />
  </td></tr><tr><td>
  <asp:Label ID="Label3" runat="server" Text="Operazione" />
  </td><td>
  <asp:DropDownList ID="cboOp" runat="server"><asp:ListItem Text="" /><asp:ListItem>LOGIN</asp:ListItem><asp:ListItem>LOGOUT</asp:ListItem><asp:ListItem>UPLOAD</asp:ListItem><asp:ListItem>DOWNLOAD</asp:ListItem><asp:ListItem>INSDOC</asp:ListItem><asp:ListItem>DISTDOC</asp:ListItem></asp:DropDownList>
  </td><td>
  <asp:Label ID="Label7" runat="server" Text="Indirizzo IP" />
  </td><td>
  <asp:TextBox ID="txtIp" runat="server" />
  </td></tr></table>
  <asp:Button ID="CmdLog" runat="server" Text="Visualizza" />
  </fieldset>
  <asp:UpdatePanel ID="UpdGrd" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Panel ID="PnlRic" runat="server">
      <asp:Table ID="TblRic" runat="server" CssClass="griglia" />
    </asp:Panel>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

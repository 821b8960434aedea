<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.ParcSing" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Qualifica singola</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" />
  <asp:UpdatePanel ID="UpdateLbl" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Label ID="lblMsg" runat="server" CssClass="messaggio" />
  </ContentTemplate></asp:UpdatePanel>
  <asp:Panel ID="PnlParc" runat="server">
    <table><tr><td>
    <asp:Label ID="lbl1" runat="server" Text="Data documento" />
    </td><td>
    <asp:TextBox ID="txt_1_1" runat="server" onblur="return ValidateDate(this,this.form.name);" />
    </td></tr><tr><td>
    <asp:Label ID="lbl2" runat="server" Text="Numero documento" />
    </td><td>
    <asp:TextBox ID="txtNumDoc" runat="server" />
    </td></tr><tr><td>
    <asp:Label ID="lbl3" runat="server" Text="Importo" />
    </td><td>
    <asp:TextBox ID="txtImp" runat="server" />
    </td></tr><tr><td>
    <asp:Label ID="LblCod" runat="server" Text="Fornitore" />
    </td><td>
    <asp:TextBox ID="txtcod" runat="server" Width="80" />
    <asp:TextBox ID="txtcod2" runat="server" style="display:none" />
    <asp:TextBox ID="txtdesc" runat="server" Width="260" />
    </td></tr></table>
    <asp:UpdatePanel ID="UpdateLista" runat="server" UpdateMode="Conditional"><ContentTemplate>
      <iframe id="FrameLista" runat="server" class="lista" frameborder="0"></iframe>
    </ContentTemplate></asp:UpdatePanel>
  </asp:Panel>
  <asp:UpdatePanel ID="Parc" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
    <asp:Button ID="CmdParcheggia" runat="server" Text="Parcheggia" />
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="UpdateParcSing" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <iframe id="FramePrew" runat="server" class="frame" frameborder="0"></iframe>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

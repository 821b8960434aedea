<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Qualifica" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Qualifica</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="sm" runat="server" EnablePartialRendering="false" />
  <asp:Panel ID="PnlMain2" runat="server">
    <cute:UploadAttachments ID="Attachments1" runat="server" InsertText="Carica" />
  </asp:Panel>
  <asp:UpdatePanel ID="UpdateUpload" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Panel ID="PnlUpload" runat="server">
      <asp:Panel ID="PnlMain" runat="server">
        <asp:Table ID="TblAlleg" runat="server" CssClass="griglia" />
      </asp:Panel>
      <asp:Button ID="CmdCaricaDoc" runat="server" Text="Aggiungi Documenti" />
      <asp:Button ID="CmdAnnulla" runat="server" Text="Annulla" />
      <asp:Button ID="CmdSelDesel" runat="server" Text="Seleziona Tutto" />
      <asp:Button ID="BtnQualifica" runat="server" Text="Parcheggia tutti" />
      <asp:Button ID="BtnQualSing" runat="server" Text="Qualifica uno" />
      <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
    </asp:Panel>
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="UpdatePreview" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Label ID="lblMsg" runat="server" CssClass="messaggio" />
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
      <asp:TextBox ID="txtb" runat="server" />
      <asp:TextBox ID="text" runat="server" Visible="false" />
      <asp:Button ID="button" runat="server" Text="Cerca" />
      </td></tr></table>
      <asp:UpdatePanel ID="UpdatePanel1" runat="server" UpdateMode="Conditional"><ContentTemplate>
        <asp:HiddenField ID="HF" runat="server" />
        <asp:HiddenField ID="Codice" runat="server" />
        <asp:Panel ID="Panel1" runat="server" ScrollBars="Auto" Height="160px">
          <asp:Table ID="TblCod" runat="server" CssClass="griglia" />
        </asp:Panel>
      </ContentTemplate></asp:UpdatePanel>
      <asp:Button ID="CmdParcheggia" runat="server" Text="Parcheggia" />
      <asp:Button ID="CmdSucc" runat="server" Text="Successivo" />
      <asp:Button ID="CmdFine" runat="server" Text="Fine" />
      <asp:UpdateProgress ID="UpdateProgress2" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
    </asp:Panel>
    <iframe id="FramePrew" runat="server" class="frame" frameborder="0"></iframe>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.InserimentoMulti" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Inserimento multiplo</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="FrmInserimentoMulti" runat="server">
  <asp:Button ID="CmdCaricaDocumenti" runat="server" Text="Carica documenti" />
  <asp:Button ID="CmdCompilaDocumenti" runat="server" Text="Completa documenti" />
  <asp:ScriptManager ID="sm" runat="server" EnablePartialRendering="false" />
  <asp:UpdatePanel ID="UpdatePanel" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
    <asp:Panel ID="PanelUpload" runat="server">
      <cute:Uploader ID="FileUpload2" runat="server" InsertText="Carica" />
    </asp:Panel>
    <asp:CheckBoxList ID="ListaFile" runat="server" style="display:none" />
    <asp:Label ID="LblMsg" runat="server" CssClass="messaggio" />
    <asp:HiddenField ID="HRowSel" runat="server" />
    <asp:HiddenField ID="HIdRowSel" runat="server" />
    <asp:HiddenField ID="HFieldDel" runat="server" />
    <asp:Panel ID="PnlElabDoc" runat="server">
      <asp:Button ID="CmdRefreshGriglia" runat="server" Text="Aggiorna" />
      <asp:Panel ID="PanelHeaderTbl" runat="server">
        <asp:Label ID="Lbl1" runat="server" />
        <asp:Table ID="TblHeader" runat="server" CssClass="griglia" />
      </asp:Panel>
      <asp:Panel ID="PnlMain" runat="server" ScrollBars="Auto" Height="220px">
        <asp:Table ID="GrdFile" runat="server" CssClass="griglia" />
      </asp:Panel>
      <asp:Panel ID="PnlCmd" runat="server">
        <asp:Button ID="CmdSelDesel" runat="server" Text="Seleziona Tutto" />
        <asp:Button ID="CmdParcheggia" runat="server" Text="Parcheggia tutti" />
        <asp:Button ID="CmdParcSing" runat="server" Text="Parcheggia e completa uno" />
        <asp:Button ID="CmdTermina" runat="server" Text="Termina" />
      </asp:Panel>
    </asp:Panel>
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="PnlDocumeto" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <iframe id="Frame" runat="server" class="frame" frameborder="0"></iframe>
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

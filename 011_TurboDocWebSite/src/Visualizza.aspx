<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Visualizza" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web - Risultati</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" />
  <asp:UpdatePanel ID="PannelloTabella" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Label ID="Titolo" runat="server" CssClass="titolo" />
    <asp:Button ID="CmdExportGriglia" runat="server" Text="Esporta CSV" />
    <asp:Button ID="CmdRefreshGriglia" runat="server" Text="Aggiorna" />
    <asp:Label ID="lblOrder" runat="server" />
    <asp:Panel ID="PnlMain" runat="server" ScrollBars="Auto" Height="380px">
      <asp:Table ID="Table1" runat="server" CssClass="griglia" />
    </asp:Panel>
    <div class="pagine">
    <asp:Button ID="CmdPrima" runat="server" Text="|&lt;" />
    <asp:Button ID="CmdPrec" runat="server" Text="&lt;" />
    Pagina
    <asp:TextBox ID="TxtPag" runat="server" AutoPostBack="true" Width="40" />
    di
    <asp:Label ID="LblTotPag" runat="server" />
    <asp:Button ID="CmdSucc" runat="server" Text="&gt;" />
    <asp:Button ID="CmdUltima" runat="server" Text="&gt;|" />
    </div>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><span class="attesa">Attendere...</span></ProgressTemplate></asp:UpdateProgress>
    <asp:Label ID="LblErr" runat="server" CssClass="errore" />
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="upDownload" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Label ID="lblDown2" runat="server" />
    <asp:Image ID="lblDown" runat="server" ImageUrl="Immagini/Download.ico" Visible="false" />
    <asp:Timer ID="tmr" runat="server" Interval="2000" Enabled="false" />
  </ContentTemplate></asp:UpdatePanel>
  <asp:UpdatePanel ID="PannelloDoc" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Panel ID="PnlDoc" runat="server">
      <iframe id="FrameDoc" runat="server" class="frame" frameborder="0"></iframe>
    </asp:Panel>
    <asp:HiddenField ID="IDDOC" runat="server" />
    <asp:HiddenField ID="ExIDDOC" runat="server" />
    <asp:HiddenField ID="YearX" runat="server" />
  </ContentTemplate></asp:UpdatePanel>
</form>
</body>
</html>

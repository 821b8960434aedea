<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Main" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>TurboDoc Web</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body class="main">
<form id="frmMain" runat="server">
  <asp:ScriptManager ID="PageScriptManager" runat="server" />
  <asp:UpdatePanel ID="PannelloHeader" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <div class="header">
    <span class="logo">TurboDoc Web</span>
    <span id="outMessagge" runat="server" class="utente"></span>
    <span id="lastAccess" runat="server" class="accesso"></span>
    <span class="scelta">Società
    <asp:DropDownList ID="CboSoc" runat="server" />
    Documento
    <asp:DropDownList ID="CboDoc" runat="server" />
    <asp:Button ID="CmdSelSoc" runat="server" Text="Seleziona" OnClientClick="return SelSoc();" />
    </span>
    <a class="esci" href="DoLogout.aspx">Esci</a>
    </div>
  </ContentTemplate></asp:UpdatePanel>
  <ul class="menu">
  <li id="Insert" runat="server">
    <img id="ImgIns" runat="server" src="Immagini/menublt.png" alt="" />
    <a id="CmdInserimento" runat="server" href="Main.aspx?RiaproSu=INS">
      Inserimento
    </a>
  </li>
  <li id="Li1" runat="server">
    <img id="ImginsMulti" runat="server" src="Immagini/menublt.png" alt="" />
    <a id="CmdInserimentoMulti" runat="server" href="Main.aspx?RiaproSu=INSMULTI">
      Inserimento multiplo
    </a>
  </li>
  <li id="Ric" runat="server">
    <img id="ImgRic" runat="server" src="Immagini/menublt.png" alt="" />
    <a id="CmdRicerca" runat="server" href="Main.aspx?RiaproSu=RIC">
      Ricerca
    </a>
  </li>
  <li id="RicAva" runat="server">
    <img id="ImgRicAva" runat="server" src="Immagini/menublt.png" alt="" visible="false" />
    <a id="CmdRicAva" runat="server" href="Main.aspx?RiaproSu=RICAVA">
      Ricerca avanzata
    </a>
  </li>
  <li><a href="Main.aspx?RiaproSu=VIS">Risultati</a></li>
  <li id="Qual" runat="server">
    <img id="ImgQual" runat="server" src="Immagini/menublt.png" alt="" />
    <a id="CmdQualifica" runat="server" href="Main.aspx?RiaproSu=QUA">
      Qualifica fatture
    </a>
  </li>
  <li id="QualTest" runat="server">
    <img id="ImgQualT" runat="server" src="Immagini/menublt.png" alt="" />
    <a id="CmdQualTest" runat="server" href="Main.aspx?RiaproSu=QUAT">
      Distinta testuale
    </a>
  </li>
  <li id="AdminPage" runat="server">
    <img id="ImgAdmin" runat="server" src="Immagini/menublt.png" alt="" visible="false" />
    <a id="CmdAdmin" runat="server" href="Main.aspx?RiaproSu=ADM">
      Amministrazione
    </a>
  </li>
  </ul>
  <asp:UpdatePanel ID="PannelloContenuto" runat="server" UpdateMode="Conditional"><ContentTemplate>
    <asp:Button ID="CmdRefreshIns" runat="server" Text="" style="display:none" />
    <iframe id="FrameContenuto" runat="server" class="contenuto" frameborder="0"></iframe>
    <asp:HiddenField ID="HDocSel" runat="server" />
    <asp:HiddenField ID="HSocSel" runat="server" />
    <asp:HiddenField ID="CboLock" runat="server" />
  </ContentTemplate></asp:UpdatePanel>
  <script type="text/javascript"><%= IsPostBack && Request.Form["CmdSelSoc"] != null ? "location.replace('Main.aspx');" : "" %></script>
</form>
</body>
</html>

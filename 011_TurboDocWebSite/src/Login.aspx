<%@ Page Language="C#" AutoEventWireup="false" Inherits="TurboDocWebSite.Login" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>TurboDoc Web - Accesso</title>
    <link href="css/StyleSheet.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="js/TurboDoc.js"></script>
</head>
<body class="login">
    <form id="frmLogin" runat="server">
        <div class="loginbox">
            <h2>TurboDoc Web</h2>
            <table>
                <tr><td>Utente</td><td><asp:TextBox ID="txtUser" runat="server" /></td></tr>
                <tr><td>Password</td><td><asp:TextBox ID="TxtPwd" runat="server" TextMode="Password" /></td></tr>
                <tr><td></td><td><asp:Button ID="CmdLogin" runat="server" Text="Accedi" /></td></tr>
            </table>
            <div id="outMessagge" runat="server" class="errore"></div>
        </div>
    </form>
</body>
</html>

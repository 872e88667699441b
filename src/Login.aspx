<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="Login.aspx.vb" Inherits="MCronoWEB.Login" %>
<!DOCTYPE html>
<html>
<head>
  <title>MCronoWEB - Accesso</title>
</head>
<body>
  <form id="form1" runat="server">
    <telerik:RadScriptManager ID="RadScriptManager1" runat="server" />
    <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
      <script type="text/javascript">
        function showWait() { document.getElementById('rwWait').style.display = 'block'; }
        function closeDlgMsg() { document.getElementById('rwDlgMsg').style.display = 'none'; return false; }
      </script>
    </telerik:RadCodeBlock>
    <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" />
    <telerik:RadAjaxLoadingPanel ID="RadAjaxLoadingPanel1" runat="server" />
    <telerik:RadWindow ID="rwWait" runat="server">
      <asp:Panel ID="Panel1" runat="server">
        <telerik:RadLabel ID="lblWaitMsg" runat="server" Text="Attendere..." />
      </asp:Panel>
    </telerik:RadWindow>
    <telerik:RadWindow ID="rwDlgMsg" runat="server">
      <asp:Image ID="imgDlgMsg" runat="server" />
      <telerik:RadLabel ID="lblDlgMsg" runat="server" />
      <telerik:RadButton ID="rbDlgMsgConferma" runat="server" Text="OK" OnClientClick="return closeDlgMsg();" />
    </telerik:RadWindow>
    <asp:Image ID="Image1" runat="server" ImageUrl="~/Images/Logo.png" />
    <asp:Label ID="Label1" runat="server" Text="MCronoWEB" />
    <asp:Panel ID="Panel2" runat="server">
      <asp:Image ID="img" runat="server" ImageUrl="~/Images/User.png" />
      <telerik:RadLabel ID="lblUserName" runat="server" Text="Utente" AssociatedControlID="txtUserName" />
      <telerik:RadTextBox ID="txtUserName" runat="server" />
      <telerik:RadLabel ID="lblUserPwd" runat="server" Text="Password" AssociatedControlID="txtUserPwd" />
      <telerik:RadTextBox ID="txtUserPwd" runat="server" TextMode="Password" />
      <telerik:RadButton ID="rbConferma" runat="server" Text="Conferma" OnClientClick="showWait();" />
    </asp:Panel>
  </form>
</body>
</html>

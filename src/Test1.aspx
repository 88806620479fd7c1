<%@ Page Language="vb" AutoEventWireup="false" Inherits="knowYourSpacialty.Test1" %>
<!DOCTYPE html>
<html dir="rtl">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="myForm" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <h2>الدخول</h2>
        اسم المستخدم
        <asp:TextBox ID="TxtUserNameLogin" runat="server" />
        <ajaxToolkit:DropShadowExtender ID="TxtUserNameLogin_DropShadowExtender" runat="server" TargetControlID="TxtUserNameLogin" />
        كلمة السر
        <asp:TextBox ID="TxtPasswordLogin" runat="server" TextMode="Password" />
        <ajaxToolkit:DropShadowExtender ID="TxtPasswordLogin_DropShadowExtender" runat="server" TargetControlID="TxtPasswordLogin" />
        <asp:Button ID="BtnLogin" runat="server" Text="دخول" />
        <ajaxToolkit:DropShadowExtender ID="BtnLogin_DropShadowExtender" runat="server" TargetControlID="BtnLogin" />
        <asp:Label ID="LblLoginError" runat="server" ForeColor="Red" />
        <p><a href="Index.aspx">العودة إلى الموقع</a></p>
    </form>
</body>
</html>

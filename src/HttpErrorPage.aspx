<%@ Page Language="vb" AutoEventWireup="false" Inherits="knowYourSpacialty.HttpErrorPage" %>
<!DOCTYPE html>
<html dir="rtl">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="form1" runat="server">
        <h2>عفواً، حدث خطأ</h2>
        <asp:Panel ID="InnerErrorPanel" runat="server" Visible="false">
            <asp:Label ID="innerMessage" runat="server" />
            <asp:Label ID="innerTrace" runat="server" />
        </asp:Panel>
        <asp:Label ID="exMessage" runat="server" />
        <asp:Label ID="exTrace" runat="server" />
        <p><a href="Index.aspx">العودة إلى الموقع</a></p>
    </form>
</body>
</html>

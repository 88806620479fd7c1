<%@ Page Language="vb" AutoEventWireup="false" Inherits="knowYourSpacialty.ErrorPagehandler" %>
<!DOCTYPE html>
<html dir="rtl">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="form1" runat="server">
        <h2>صفحات الأخطاء</h2>
        <asp:Button ID="Submit1" runat="server" Text="خطأ 1" />
        <asp:Button ID="Submit2" runat="server" Text="خطأ 2" />
        <asp:Button ID="Submit3" runat="server" Text="خطأ 3" />
        <asp:Button ID="Submit4" runat="server" Text="خطأ 4" />
        <asp:Button ID="Submit5" runat="server" Text="خطأ 5" />
        <asp:Button ID="Button1" runat="server" Text="رجوع" />
        <p><a href="Index.aspx">العودة إلى الموقع</a></p>
    </form>
</body>
</html>

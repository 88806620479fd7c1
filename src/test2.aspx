<%@ Page Language="vb" AutoEventWireup="false" Inherits="knowYourSpacialty.test2" %>
<!DOCTYPE html>
<html dir="rtl">
<head>
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="form1" runat="server">
        <h2>صفحة تجربة</h2>
        <p><a href="Index.aspx">العودة إلى الموقع</a></p>
    </form>
</body>
</html>

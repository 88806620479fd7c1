<%@ Page Language="vb" AutoEventWireup="false" Inherits="knowYourSpacialty.Http404ErrorPage" %>
<!DOCTYPE html>
<html dir="rtl">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="form1" runat="server">
        <h2>عفواً، الصفحة غير موجودة</h2>
        <p>الصفحة التى طلبتها غير موجودة (404).</p>
        <p><a href="Index.aspx">العودة إلى الموقع</a></p>
    </form>
</body>
</html>

<%@ Page Language="vb" AutoEventWireup="false" Inherits="knowYourSpacialty.DefaultRedirectErrorPage" %>
<!DOCTYPE html>
<html dir="rtl">
<head>
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="form1" runat="server">
        <h2>عفواً، حدث خطأ</h2>
        <p>حدث خطأ أثناء تنفيذ طلبك، حاول مرة أخرى.</p>
        <p><a href="Index.aspx">العودة إلى الموقع</a></p>
    </form>
</body>
</html>

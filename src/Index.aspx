<%@ Page Language="vb" AutoEventWireup="false" Inherits="knowYourSpacialty.Index" %>
<!DOCTYPE html>
<html dir="rtl">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="myForm" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <h1>اعرف تخصصك</h1>
        <asp:Label ID="LblWelcome" runat="server" Text="مرحباً بك فى موقع اعرف تخصصك" />
        <p>
            <a href="register.aspx">التسجيل والدخول</a> |
            <a href="Intelligences.aspx">الذكاءات المتعددة</a> |
            <a href="Fourms.aspx">المنتدى</a> |
            <a href="ContactUs.aspx">اتصل بنا</a>
        </p>
        <asp:ImageButton ID="ImgButtonGal1" runat="server" AlternateText="الذكاء اللغوى" />
        <ajaxToolkit:DropShadowExtender ID="ImgButtonGal1_DropShadowExtender" runat="server" TargetControlID="ImgButtonGal1" />
        <asp:Panel ID="Panel1" runat="server" style="display:none">
            <asp:Label ID="LblGal1" runat="server" Text="الذكاء اللغوى: القدرة على استخدام الكلمات" />
            <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="~/Intelligence_Linguistic.aspx" Text="المزيد" />
            <asp:Button ID="BtnGal1" runat="server" Text="إغلاق" />
        </asp:Panel>
        <asp:ImageButton ID="ImgButtonGal2" runat="server" AlternateText="الذكاء المنطقى" />
        <ajaxToolkit:DropShadowExtender ID="ImgButtonGal2_DropShadowExtender" runat="server" TargetControlID="ImgButtonGal2" />
        <asp:Panel ID="Panel2" runat="server" style="display:none">
            <asp:Label ID="LblGal2" runat="server" Text="الذكاء المنطقى: القدرة على استخدام الأرقام والاستدلال" />
            <asp:Button ID="BtnGal2" runat="server" Text="إغلاق" />
        </asp:Panel>
        <asp:ImageButton ID="ImgButtonGal3" runat="server" AlternateText="الذكاء البصرى" />
        <ajaxToolkit:DropShadowExtender ID="ImgButtonGal3_DropShadowExtender" runat="server" TargetControlID="ImgButtonGal3" />
        <asp:Panel ID="Panel3" runat="server" style="display:none">
            <asp:Label ID="LblGal3" runat="server" Text="الذكاء البصرى: القدرة على تصور الأشكال والمكان" />
            <asp:Button ID="BtnGal3" runat="server" Text="إغلاق" />
        </asp:Panel>
        <asp:ImageButton ID="ImgButtonGal4" runat="server" AlternateText="الذكاء الطبيعى" />
        <ajaxToolkit:DropShadowExtender ID="ImgButtonGal4_DropShadowExtender" runat="server" TargetControlID="ImgButtonGal4" />
        <asp:Panel ID="Panel4" runat="server" style="display:none">
            <asp:Label ID="LblGal4" runat="server" Text="الذكاء الطبيعى: القدرة على فهم الطبيعة والكائنات" />
            <asp:Button ID="BtnGal4" runat="server" Text="إغلاق" />
        </asp:Panel>
        <asp:ImageButton ID="ImgButtonGal6" runat="server" AlternateText="الذكاء الموسيقى" />
        <ajaxToolkit:DropShadowExtender ID="ImgButtonGal6_DropShadowExtender" runat="server" TargetControlID="ImgButtonGal6" />
        <asp:Panel ID="Panel6" runat="server" style="display:none">
            <asp:Label ID="LblGal6" runat="server" Text="الذكاء الموسيقى: القدرة على إدراك الإيقاع والألحان" />
            <asp:Button ID="BtnGal6" runat="server" Text="إغلاق" />
        </asp:Panel>
        <asp:Label ID="Label2" runat="server" style="display:none" />
        <ajaxToolkit:ModalPopupExtender ID="MdlPop" runat="server" TargetControlID="Label2" PopupControlID="pnl"
            OkControlID="btnok" DropShadow="true" X="400" Y="150" />
        <asp:Panel ID="pnl" runat="server" style="display:none; background:#fff; padding:20px">
            <asp:Label ID="lbl" runat="server" Text="مرحباً بك فى موقع اعرف تخصصك: اكتشف ذكاءاتك المتعددة والتخصص الذى يناسبك" />
            <br />
            <asp:Button ID="btnok" runat="server" Text="موافق" />
            <ajaxToolkit:DropShadowExtender ID="btnok_DropShadowExtender" runat="server" TargetControlID="btnok" />
        </asp:Panel>
    </form>
</body>
</html>

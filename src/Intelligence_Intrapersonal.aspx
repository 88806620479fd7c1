<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.Intelligence_Intrapersonal" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>الذكاء الذاتى</h2>
    <p>القدرة على فهم النفس ومشاعرها وأهدافها، ويظهر فى التأمل والتخطيط للمستقبل.</p>
    <p><a href="Intelligences.aspx">الذكاءات المتعددة</a> | <a href="mainpage.aspx">ابدأ المقياس</a></p>
</asp:Content>

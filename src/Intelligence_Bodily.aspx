<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.Intelligence_Bodily" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>الذكاء الجسمى الحركى</h2>
    <p>القدرة على استخدام الجسم بمهارة، ويظهر فى الرياضة والتمثيل والأعمال اليدوية.</p>
    <p><a href="Intelligences.aspx">الذكاءات المتعددة</a> | <a href="mainpage.aspx">ابدأ المقياس</a></p>
</asp:Content>

<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.Intelligence_Logical" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>الذكاء المنطقى الرياضى</h2>
    <p>القدرة على استخدام الأرقام والتفكير المنطقى، ويظهر فى حل المسائل والألغاز واكتشاف العلاقات والأنماط.</p>
    <p><a href="Intelligences.aspx">الذكاءات المتعددة</a> | <a href="mainpage.aspx">ابدأ المقياس</a></p>
</asp:Content>

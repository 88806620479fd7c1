<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.Intelligence_Interpersonal" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>الذكاء الاجتماعى</h2>
    <p>القدرة على فهم الآخرين والتعامل معهم، ويظهر فى العمل الجماعى والقيادة وحل الخلافات.</p>
    <p><a href="Intelligences.aspx">الذكاءات المتعددة</a> | <a href="mainpage.aspx">ابدأ المقياس</a></p>
</asp:Content>

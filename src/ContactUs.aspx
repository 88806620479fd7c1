<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.ContactUs" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>اتصل بنا</h2>
    <p>لأى استفسار عن الموقع أو المقياس، اكتب لنا فى المنتدى.</p>
    <p><a href="Intelligences.aspx">الذكاءات المتعددة</a> | <a href="mainpage.aspx">ابدأ المقياس</a></p>
</asp:Content>

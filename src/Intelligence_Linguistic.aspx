<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.Intelligence_Lingu" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>الذكاء اللغوى</h2>
    <p>القدرة على استخدام الكلمات بفاعلية شفاهة وكتابة، ويظهر فى حب القراءة والكتابة ورواية القصص وتعلم اللغات.</p>
    <p><a href="Intelligences.aspx">الذكاءات المتعددة</a> | <a href="mainpage.aspx">ابدأ المقياس</a></p>
</asp:Content>

<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.WebForm1" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>مقياس الذكاءات المتعددة</h2>
    <p>أجب عن كل عبارة من عبارات المقياس بصدق، لتعرف أعلى ذكاءاتك والتخصص الذى يتناسب معها.</p>
    <asp:Button ID="BtnStart" runat="server" Text="ابدأ المقياس" CausesValidation="false" />
    <ajaxToolkit:DropShadowExtender ID="BtnStart_DropShadowExtender" runat="server" TargetControlID="BtnStart" />
</asp:Content>

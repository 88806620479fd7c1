<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.SurveyItems" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>مقياس الذكاءات المتعددة</h2>
    <p><asp:Label ID="LblItemText" runat="server" Font-Bold="true" /></p>
    <asp:Button ID="BtnStart" runat="server" Text="تنطبق دائماً" CausesValidation="false" />
    <ajaxToolkit:DropShadowExtender ID="BtnStart_DropShadowExtender" runat="server" TargetControlID="BtnStart" />
    <asp:Button ID="BtnStart0" runat="server" Text="تنطبق أحياناً" CausesValidation="false" />
    <ajaxToolkit:DropShadowExtender ID="BtnStart0_DropShadowExtender" runat="server" TargetControlID="BtnStart0" />
    <asp:Button ID="BtnStart1" runat="server" Text="لا تنطبق" CausesValidation="false" />
    <ajaxToolkit:DropShadowExtender ID="BtnStart1_DropShadowExtender" runat="server" TargetControlID="BtnStart1" />
</asp:Content>

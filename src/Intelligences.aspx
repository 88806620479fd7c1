<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.Intelligences" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>الذكاءات المتعددة</h2>
    <p>لكل إنسان أنواع مختلفة من الذكاء بدرجات متفاوتة؛ تعرف عليها:</p>
    <ul>
        <li><a href="Intelligence_Linguistic.aspx">الذكاء اللغوى</a></li>
        <li><a href="Intelligence_Logical.aspx">الذكاء المنطقى الرياضى</a></li>
        <li><a href="Intelligence_Visual.aspx">الذكاء البصرى المكانى</a></li>
        <li><a href="Intelligence_Musical.aspx">الذكاء الموسيقى</a></li>
        <li><a href="Intelligence_Bodily.aspx">الذكاء الجسمى الحركى</a></li>
        <li><a href="Intelligence_Interpersonal.aspx">الذكاء الاجتماعى</a></li>
        <li><a href="Intelligence_Intrapersonal.aspx">الذكاء الذاتى</a></li>
        <li><a href="Intelligence_Naturalist.aspx">الذكاء الطبيعى</a></li>
    </ul>
</asp:Content>

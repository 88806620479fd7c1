<%@ Page Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.Fourms" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>المنتدى</h2>
    <%= Session("Fourms") %>
    <asp:Table ID="Table1" runat="server">
        <asp:TableRow>
            <asp:TableCell><asp:Label ID="LBlStudentName" runat="server" /></asp:TableCell>
            <asp:TableCell><asp:Label ID="LblCommentWriteDate" runat="server" /></asp:TableCell>
        </asp:TableRow>
    </asp:Table>
    <asp:Label ID="Label1" runat="server" Text="تعليقك" /><br />
    <asp:TextBox ID="TxtComment" runat="server" TextMode="MultiLine" Rows="4" Columns="60" />
    <ajaxToolkit:TextBoxWatermarkExtender ID="TxtComment_TextBoxWatermarkExtender" runat="server" TargetControlID="TxtComment" WatermarkText="اكتب تعليقك هنا" />
    <ajaxToolkit:DropShadowExtender ID="TxtComment_DropShadowExtender" runat="server" TargetControlID="TxtComment" />
    <br />
    <asp:Button ID="BtnSave" runat="server" Text="حفظ" CausesValidation="false" />
    <asp:Button ID="BtnCancel" runat="server" Text="إلغاء" CausesValidation="false" OnClientClick="this.form.reset(); return false;" />
</asp:Content>

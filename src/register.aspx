<%@ Page Language="vb" MasterPageFile="~/intro.Master" AutoEventWireup="false" Inherits="knowYourSpacialty.About" %>
<asp:Content ID="Content2" ContentPlaceHolderID="MainContent" runat="server">
    <h2>تسجيل طالب جديد</h2>
    <table>
        <tr>
            <td>الاسم</td>
            <td>
                <asp:TextBox ID="TxtName" runat="server" />
                <ajaxToolkit:DropShadowExtender ID="TxtName_DropShadowExtender" runat="server" TargetControlID="TxtName" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator_Name" runat="server" ControlToValidate="TxtName" ErrorMessage="أدخل الاسم" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>المحافظة</td>
            <td>
                <asp:DropDownList ID="CobMudCode" runat="server" AutoPostBack="true" />
                <ajaxToolkit:DropShadowExtender ID="CobMudCode_DropShadowExtender" runat="server" TargetControlID="CobMudCode" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator_Mud" runat="server" ControlToValidate="CobMudCode" InitialValue="0" ErrorMessage="اختر المحافظة" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>الإدارة</td>
            <td>
                <asp:DropDownList ID="CobIdaraCode" runat="server" AutoPostBack="true" />
                <ajaxToolkit:DropShadowExtender ID="CobIdaraCode_DropShadowExtender" runat="server" TargetControlID="CobIdaraCode" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidatorIdara" runat="server" ControlToValidate="CobIdaraCode" InitialValue="0" ErrorMessage="اختر الإدارة" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>المدرسة</td>
            <td>
                <asp:DropDownList ID="CobSchoolCode" runat="server" />
                <ajaxToolkit:DropShadowExtender ID="CobSchoolCode_DropShadowExtender" runat="server" TargetControlID="CobSchoolCode" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator_School" runat="server" ControlToValidate="CobSchoolCode" InitialValue="0" ErrorMessage="اختر المدرسة" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>البريد الإلكترونى</td>
            <td>
                <asp:TextBox ID="TxtEMail" runat="server" />
                <ajaxToolkit:DropShadowExtender ID="TxtEMail_DropShadowExtender" runat="server" TargetControlID="TxtEMail" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator_Email" runat="server" ControlToValidate="TxtEMail"
                    ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" ErrorMessage="البريد الإلكترونى غير صحيح" ForeColor="Red" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator_Email" runat="server" ControlToValidate="TxtEMail" ErrorMessage="أدخل البريد الإلكترونى" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>التخصص الذى تريد أن تلتحق به</td>
            <td>
                <asp:RadioButtonList ID="RbtSpecialEdu" runat="server">
                    <asp:ListItem Value="1" Text="الشعبة الأدبية" />
                    <asp:ListItem Value="2" Text="الشعبة العلمية رياضيات" />
                    <asp:ListItem Value="3" Text="الفنون التطبيقية" />
                    <asp:ListItem Value="4" Text="الشعبة العلمية علوم" />
                </asp:RadioButtonList>
                <ajaxToolkit:DropShadowExtender ID="RbtSpecialEdu_DropShadowExtender" runat="server" TargetControlID="RbtSpecialEdu" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="RbtSpecialEdu" ErrorMessage="اختر التخصص" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>اسم المستخدم</td>
            <td>
                <asp:TextBox ID="TxtUserName" runat="server" />
                <ajaxToolkit:DropShadowExtender ID="TxtUserName_DropShadowExtender" runat="server" TargetControlID="TxtUserName" />
                <asp:Label ID="LblUser" runat="server" ForeColor="Red" Visible="false" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator_UserName" runat="server" ControlToValidate="TxtUserName" ErrorMessage="أدخل اسم المستخدم" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>كلمة السر</td>
            <td>
                <asp:TextBox ID="TxtPassword" runat="server" TextMode="Password" />
                <ajaxToolkit:DropShadowExtender ID="TxtPassword_DropShadowExtender" runat="server" TargetControlID="TxtPassword" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator_Password" runat="server" ControlToValidate="TxtPassword" ErrorMessage="أدخل كلمة السر" ForeColor="Red" />
            </td>
        </tr>
        <tr>
            <td>أعد كتابة كلمة السر</td>
            <td>
                <asp:TextBox ID="TxtRe_EnterPassword" runat="server" TextMode="Password" />
                <ajaxToolkit:DropShadowExtender ID="TxtRe_EnterPassword_DropShadowExtender" runat="server" TargetControlID="TxtRe_EnterPassword" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator_RePassword" runat="server" ControlToValidate="TxtRe_EnterPassword" ErrorMessage="أعد كتابة كلمة السر" ForeColor="Red" />
                <asp:CompareValidator ID="CompareValidator1" runat="server" ControlToValidate="TxtRe_EnterPassword" ControlToCompare="TxtPassword" ErrorMessage="كلمتا السر غير متطابقتين" ForeColor="Red" />
            </td>
        </tr>
    </table>
    <asp:Button ID="Submit2" runat="server" Text="تسجيل" />
    <ajaxToolkit:DropShadowExtender ID="Submit2_DropShadowExtender" runat="server" TargetControlID="Submit2" />
</asp:Content>

<%@ Page Title="حول" Language="vb" AutoEventWireup="false" MasterPageFile="~/Site1.Master" CodeBehind="about.aspx.vb" Inherits="test.about" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div dir="rtl">
        <asp:ImageButton ID="ImageButton1" runat="server" ImageUrl="~/Images/blank.gif" AlternateText="" />
        <p>بوابة المحاضرات: محاضرات مباشرة ومسجلة يقدمها المحاضرون.</p>
    </div>
</asp:Content>

<%@ Page Title="About" Language="vb" AutoEventWireup="false" MasterPageFile="~/Site1.Master" CodeBehind="AboutEn.aspx.vb" Inherits="test.AboutEn" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:ImageButton ID="ImageButton1" runat="server" ImageUrl="~/Images/blank.gif" AlternateText="" />
    <p>The lecture portal: live and recorded lectures given by its lecturers.</p>
</asp:Content>

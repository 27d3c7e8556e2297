<%@ Page Title="Lectures" Language="vb" AutoEventWireup="false" MasterPageFile="~/CPLecturer.Master" CodeBehind="CPAdminLectures.aspx.vb" Inherits="test.CPAdminLectures" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Lectures" />
</asp:Content>

<%@ Page Title="Main" Language="vb" AutoEventWireup="false" MasterPageFile="~/CPLecturer.Master" CodeBehind="CPLMain.aspx.vb" Inherits="test.CPLMain" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:Label ID="IDLectureName" runat="server" Text="Name:" />
    <asp:Label ID="IDFullName" runat="server" />
    <br />
    <asp:Label ID="IDLectureEmail" runat="server" Text="Email:" />
    <asp:Label ID="IDEmail" runat="server" />
</asp:Content>

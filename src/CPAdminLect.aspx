<%@ Page Title="My Info" Language="vb" AutoEventWireup="false" MasterPageFile="~/CPLecturer.Master" CodeBehind="CPAdminLect.aspx.vb" Inherits="test.CPAdminLect" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:Label ID="LblFullName" runat="server" Text="Full Name" />
    <asp:TextBox ID="TxbFullName" runat="server" /><br />
    <asp:Label ID="LblEmail" runat="server" Text="Email" />
    <asp:TextBox ID="TxbEmail" runat="server" /><br />
    <asp:Label ID="LblMobileNo" runat="server" Text="Mobile No" />
    <asp:TextBox ID="TxbMobileNo" runat="server" /><br />
    <asp:Label ID="LblAffiliation" runat="server" Text="Affiliation" />
    <asp:TextBox ID="TxbAffilation" runat="server" /><br />
    <asp:Label ID="LblNationality" runat="server" Text="Nationality" />
    <asp:TextBox ID="TxbNationality" runat="server" /><br />
    <asp:Label ID="LblNote" runat="server" Text="Note" />
    <asp:TextBox ID="TxbNote" runat="server" /><br />
    <asp:Label ID="LblMessage" runat="server" /><br />
    <asp:Button ID="BtnSave" runat="server" Text="Save" />
</asp:Content>

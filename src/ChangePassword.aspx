<%@ Page Title="Change Password" Language="vb" AutoEventWireup="false" MasterPageFile="~/CPLecturer.Master" CodeBehind="ChangePassword.aspx.vb" Inherits="test.ChangePassword" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Email" />
    <asp:TextBox ID="TxbEmail" runat="server" ReadOnly="true" /><br />
    <asp:Label ID="LblCurrentPassword" runat="server" Text="Current Password" />
    <asp:TextBox ID="TxbOldPassword" runat="server" TextMode="Password" /><br />
    <asp:Label ID="LblNewPassword" runat="server" Text="New Password" />
    <asp:TextBox ID="TxbNewPassword" runat="server" TextMode="Password" /><br />
    <asp:Label ID="LblConfirmNewPassword" runat="server" Text="Confirm New Password" />
    <asp:TextBox ID="TxbConfirmNewPassword" runat="server" TextMode="Password" /><br />
    <asp:Label ID="LblMessage" runat="server" ForeColor="Red" />
    <asp:Label ID="LblPasswordChange" runat="server" /><br />
    <asp:Button ID="BtnSave" runat="server" Text="Save" />
</asp:Content>

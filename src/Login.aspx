<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="Login.aspx.vb" Inherits="test.Login" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>Lecturer Login</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:Label ID="LblLecturer" runat="server" Text="Lecturer Email" />
        <asp:TextBox ID="TxbLecturerEmail" runat="server" />
        <br />
        <asp:Label ID="Lblpassword" runat="server" Text="Password" />
        <asp:TextBox ID="TxbPassword" runat="server" TextMode="Password" />
        <br />
        <asp:Label ID="LblMessageInfo" runat="server" ForeColor="Red" />
        <br />
        <asp:Button ID="BtnLogin" runat="server" Text="Login" />
    </form>
</body>
</html>

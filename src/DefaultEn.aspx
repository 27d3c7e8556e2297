<%@ Page Title="Home" Language="vb" AutoEventWireup="false" MasterPageFile="~/Site1.Master" CodeBehind="DefaultEn.aspx.vb" Inherits="test.DefaultEn" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div>
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <asp:UpdatePanel runat="server">
            <ContentTemplate>
                <asp:Timer ID="Timer1" runat="server" Interval="1000" />
                <asp:Label ID="IDLblClock" runat="server" />
            </ContentTemplate>
        </asp:UpdatePanel>
        <h2>Live Lectures</h2>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:db9261ConnectionString %>"
            SelectCommand="SELECT [LectureTitle], [LectureDate], [LiveURL] FROM [Lecturers].[TLectures] ORDER BY [LectureDate]" />
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False">
            <Columns>
                <asp:BoundField DataField="LectureTitle" HeaderText="Lecture" />
                <asp:BoundField DataField="LectureDate" HeaderText="Date" />
                <asp:TemplateField HeaderText="Live">
                    <ItemTemplate>
                        <asp:LinkButton ID="LinkButtonLiveURL" runat="server" CommandArgument='<%# Eval("LiveURL") %>' Text="Watch" />
                    </ItemTemplate>
                </asp:TemplateField>
            </Columns>
        </asp:GridView>
    </div>
</asp:Content>

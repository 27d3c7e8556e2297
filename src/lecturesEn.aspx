<%@ Page Title="Recorded Lectures" Language="vb" AutoEventWireup="false" MasterPageFile="~/Site1.Master" CodeBehind="lecturesEn.aspx.vb" Inherits="test.lecturesEn" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div>
        <iframe id="VideoFrame" runat="server" width="560" height="315" allowfullscreen="allowfullscreen"></iframe>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:db9261ConnectionString %>"
            SelectCommand="SELECT [LectureTitle], [LectureDate], [VideoURL] FROM [Lecturers].[TLectures]" />
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" AllowSorting="True" AllowPaging="True" PageSize="5">
            <Columns>
                <asp:BoundField DataField="LectureTitle" HeaderText="Lecture" SortExpression="LectureTitle" />
                <asp:BoundField DataField="LectureDate" HeaderText="Date" SortExpression="LectureDate" />
                <asp:TemplateField>
                    <ItemTemplate>
                        <asp:Button runat="server" CommandName="Play" CommandArgument='<%# Eval("VideoURL") %>' Text="Play" />
                    </ItemTemplate>
                </asp:TemplateField>
            </Columns>
        </asp:GridView>
    </div>
</asp:Content>

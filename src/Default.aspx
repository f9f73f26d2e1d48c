<%@ Page Title="Home" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Default.aspx.vb" Inherits="WebApplication1._Default" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:Image ID="Image1" runat="server" ImageUrl="~/Image1.png" />
    <asp:Image ID="Image2" runat="server" ImageUrl="~/Image2.png" />
    <asp:Image ID="Image3" runat="server" ImageUrl="~/Image3.png" />
</asp:Content>

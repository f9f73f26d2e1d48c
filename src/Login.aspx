<%@ Page Title="Login" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Login.aspx.vb" Inherits="WebApplication1.Login" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <table>
        <tr>
            <td>
                <asp:LoginView ID="LoginView1" runat="server">
                    <AnonymousTemplate>You are not logged in.</AnonymousTemplate>
                    <LoggedInTemplate>You are logged in.</LoggedInTemplate>
                </asp:LoginView>
            </td>
            <td><asp:Login ID="Login1" runat="server" /></td>
            <td><asp:CreateUserWizard ID="CreateUserWizard1" runat="server" /></td>
        </tr>
    </table>
</asp:Content>

<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" CodeBehind="GraphInfo1.aspx.vb" Inherits="GraphInfo1" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3><asp:Label ID="lblBanner" runat="server" /></h3>
    <asp:GridView ID="GridView1" runat="server" EnableViewState="false" />
    <br />
    <asp:GridView ID="GridView2" runat="server" EnableViewState="false" />
</asp:Content>

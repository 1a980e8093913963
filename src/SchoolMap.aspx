<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/HeadMapMaster_vbMap.master" CodeBehind="SchoolMap.aspx.vb" Inherits="SchoolMap" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    เส้นทางไปโรงเรียน
</asp:Content>

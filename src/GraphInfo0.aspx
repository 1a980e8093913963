<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" CodeBehind="GraphInfo0.aspx.vb" Inherits="GraphInfo0" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    เลือกโรงเรียนจากรายชื่อเพื่อดูข้อมูลสถิติ
</asp:Content>

<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/HeadMapMaster_vb.master" CodeBehind="InfoGPA.aspx.vb" Inherits="InfoGPA" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>รายวิชา</h3>
    <asp:Label ID="lblNotice" runat="server" Text="กรุณาใส่ชื่อผู้ใช้และรหัสผ่านให้ถูกต้อง" />
</asp:Content>

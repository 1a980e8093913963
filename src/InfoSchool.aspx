<%@ Page Language="VB" MasterPageFile="~/HeadMapMaster_vb.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>ข้อมูลโรงเรียน</h3>
</asp:Content>

<%@ Page Language="C#" MasterPageFile="~/CareDesk/CareDeskHome.master" %>
<asp:Content ContentPlaceHolderID="DoctorContentPlaceHolder" runat="server">
    <input type="button" id="btnRefresh" value="Refresh" onclick="frames['frmReports'].location.reload();" />
    <iframe name="frmReports" id="frmReports" style="width: 100%; height: 600px;"></iframe>
</asp:Content>

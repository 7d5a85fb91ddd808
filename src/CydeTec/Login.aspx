<%@ Page MasterPageFile="~/CydeTec/LORVOZAMasterLanding.master" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <asp:Login ID="Login1" runat="server" />
</asp:Content>

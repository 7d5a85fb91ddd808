<%@ Page MasterPageFile="~/CydeTec/LORVOZAMasterLanding.master" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <p>Welcome to Tire Rewards.</p>
</asp:Content>

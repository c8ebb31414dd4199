<%@ Page AutoEventWireup="false" Inherits="vbLayoutSnippet.FlowLayout" %>
<html>
<body>
<form id="Form1" method="post" runat="server">
<asp:ListBox id="lstFiles" runat="server" DataSource="<%# strFiles %>" />
<asp:TextBox id="txtNewFile" runat="server" />
<asp:Button id="butNew" runat="server" Text="New" />
<asp:Button id="butEdit" runat="server" Text="Edit" />
<asp:Button id="butDelete" runat="server" Text="Delete" />
<asp:Label id="lblMsg" runat="server" />
<asp:Literal id="litNoneSelected" runat="server" />
<asp:Literal id="litNoFile" runat="server" />
<asp:HyperLink id="HyperLink1" runat="server" NavigateUrl="FileUpload.aspx">Upload</asp:HyperLink>
</form>
</body>
</html>

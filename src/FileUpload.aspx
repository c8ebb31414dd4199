<%@ Page AutoEventWireup="false" Inherits="vbLayoutSnippet.WebForm1" %>
<html>
<body>
<form id="Form1" method="post" enctype="multipart/form-data" runat="server">
<input id="filUpload" type="file" runat="server" />
<asp:Button id="butUpload" runat="server" Text="Upload" />
<asp:ListBox id="lstServerFiles" runat="server" />
<asp:Button id="butView" runat="server" Text="View" />
<asp:Label id="lblMsg" runat="server" />
<asp:HyperLink id="HyperLink1" runat="server" NavigateUrl="FlowLayout.aspx">Files</asp:HyperLink>
</form>
</body>
</html>

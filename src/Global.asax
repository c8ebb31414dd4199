<%@ Application Inherits="vbLayoutSnippet.Global" %>

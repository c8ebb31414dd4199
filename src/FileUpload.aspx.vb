Imports System.IO
Imports System.Web.UI.WebControls
Public Class WebForm1
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Protected WithEvents butUpload As System.Web.UI.WebControls.Button
    Protected WithEvents butView As System.Web.UI.WebControls.Button
    'Declare the file input control.
    'This is a standard HTML control.
    Protected WithEvents filUpload As System.Web.UI.HtmlControls.HtmlInputFile
    Protected WithEvents lblMsg As System.Web.UI.WebControls.Label
    Protected WithEvents HyperLink1 As System.Web.UI.WebControls.HyperLink
    Protected WithEvents lstServerFiles As System.Web.UI.WebControls.ListBox

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
    End Sub

    Private Sub butUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpload.Click
        Try
            'Get the full pathname of the sent file.
            Dim strFullName As String = filUpload.PostedFile.FileName

            'Get just the filename, no path.
            Dim strFileName As String = Path.GetFileName(strFullName)

            'Save no file that the server runs or guards, such as a page or the application's own files.
            Dim handlers As HttpHandlersSection = WebConfigurationManager.GetSection("system.web/httpHandlers")
            For Each handler As HttpHandlerAction In handlers.Handlers
                If handler.Path <> "*" AndAlso LCase(strFileName) Like LCase(handler.Path) Then
                    lblMsg.Text = "Files of this type cannot be uploaded."
                    Exit Sub
                End If
            Next

            'Save the sent file to the application's root directory.
            filUpload.PostedFile.SaveAs(Request.MapPath(Request.ApplicationPath) & "\" & strFileName)

            'Add the file name to the listbox
            'and select it.
            lstServerFiles.Items.Add(strFileName)
            lstServerFiles.SelectedIndex = lstServerFiles.Items.Count - 1

        Catch ex As UnauthorizedAccessException
            lblMsg.Text = "You must set the permissions on the server to allow the ASPNET user to write to the destination folder."
        End Try
    End Sub

    Private Sub butView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butView.Click

        'ALWAYS check for selection first
        If Not (IsNothing(lstServerFiles.SelectedItem)) Then

            'Get the listbox selection
            Dim strFileName As String = lstServerFiles.SelectedItem.ToString()

            'Just Response.Redirect (directly or in JavaScript code block) to the appropriate MIME type
            'Note that .ASPX IS registered with the server and can be redirected
            Response.Redirect(Request.ApplicationPath & "/" & strFileName)
        End If

    End Sub

End Class

Imports System.IO
Public Class FlowLayout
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

    Protected WithEvents butDelete As System.Web.UI.WebControls.Button
    Protected WithEvents lblMsg As System.Web.UI.WebControls.Label
    Protected WithEvents butEdit As System.Web.UI.WebControls.Button
    Protected WithEvents HyperLink1 As System.Web.UI.WebControls.HyperLink
    Protected WithEvents lstFiles As System.Web.UI.WebControls.ListBox
    Protected WithEvents litNoneSelected As System.Web.UI.WebControls.Literal
    Protected WithEvents butNew As System.Web.UI.WebControls.Button

    Public strPath As String
    Public strFiles() As String
    Protected WithEvents txtNewFile As System.Web.UI.WebControls.TextBox
    Protected WithEvents litNoFile As System.Web.UI.WebControls.Literal

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        strPath = Server.MapPath(Request.ApplicationPath)

        If Not IsPostBack Then
            'Create the file listing when the page loads.
            strFiles = Directory.GetFiles(strPath)

            'At this point, strFiles contains a list of full paths.
            Dim i As Integer
            For i = 0 To UBound(strFiles)
                strFiles(i) = Path.GetFileName(strFiles(i))
            Next
        End If

        'Bind the listbox.
        lstFiles.DataBind()
    End Sub

    Private Sub butNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNew.Click
        lblMsg.Text = "These command buttons are currently non-functional. These features will be added in the Lab at the end of this chapter."
    End Sub

    Private Sub butEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEdit.Click
        lblMsg.Text = "These command buttons are currently non-functional. These features will be added in the Lab at the end of this chapter."
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        lblMsg.Text = "These command buttons are currently non-functional. These features will be added in the Lab at the end of this chapter."
    End Sub


End Class

''' <summary>
''' Tests FlowLayout.aspx through the shared host: it lists files uploaded through FileUpload.aspx,
''' keeps that list across a postback, and its New, Edit and Delete buttons each answer with the
''' same notice in lblMsg.
''' </summary>
<Collection("host")>
Public Class FlowLayoutTests
    Private ReadOnly Host As Host

    Public Sub New(host As Host)
        Me.Host = host
    End Sub

    <Fact>
    Public Sub ListsTheFileNamesAndKeepsThemOnPostBack()
        Host.Upload(Host.Get("FileUpload.aspx"), "listed.txt")
        Dim page = Host.Get("FlowLayout.aspx")
        Dim postBack = Host.Post("FlowLayout.aspx", page, {"butNew", "New"}).Content.ReadAsStringAsync().Result

        Assert.Contains("<option value=""listed.txt"">listed.txt</option>", page)
        Assert.Contains("<option value=""listed.txt"">listed.txt</option>", postBack)
    End Sub

    <Fact>
    Public Sub NewEditAndDeleteShowTheCodesMessage()
        Dim page = Host.Get("FlowLayout.aspx")

        For Each button In {"New", "Edit", "Delete"}
            ' Each button is posted from the same first page, so every response reflects only that
            ' one click.
            Dim response = Host.Post("FlowLayout.aspx", page, {"but" & button, button})
            Assert.Contains("<span id=""lblMsg"">These command buttons are currently non-functional.", response.Content.ReadAsStringAsync().Result)
        Next
    End Sub
End Class

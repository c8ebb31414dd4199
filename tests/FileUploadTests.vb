''' <summary>
''' Tests FileUpload.aspx through the shared host fixture: accepted uploads are saved under src and
''' listed, refused ones show a message and save nothing, and View redirects to the chosen file.
''' Each post sends back the hidden fields of the page it is given, so uploads chain by passing one
''' response into the next Upload.
''' </summary>
<Collection("host")>
Public Class FileUploadTests
    Private ReadOnly Host As Host

    Public Sub New(host As Host)
        Me.Host = host
    End Sub

    <Fact>
    Public Sub UploadSavesTheFileAndAddsAndSelectsItsName()
        ' The second upload posts the page returned by the first, so both names stay listed and
        ' only the newest is selected.
        Dim page = Host.Upload(Host.Upload(Host.Get("FileUpload.aspx"), "upload-a.txt"), "upload-b.txt")

        Assert.Equal("content of upload-a.txt", File.ReadAllText(Path.Combine(Host.Root, "src", "upload-a.txt")))
        Assert.Contains("<option value=""upload-a.txt"">", page)
        Assert.Contains("<option selected=""selected"" value=""upload-b.txt"">", page)
    End Sub

    <Theory>
    <InlineData("bin", "You must set the permissions on the server")>
    <InlineData("upload.aspx", "Files of this type cannot be uploaded.")>
    Public Sub UploadThatIsNotSavedShowsItsMessageAndAddsNothing(fileName As String, message As String)
        Dim page = Host.Upload(Host.Get("FileUpload.aspx"), fileName)

        Assert.Contains(message, page)
        Assert.DoesNotContain("<option", page)
        Assert.False(File.Exists(Path.Combine(Host.Root, "src", fileName)))
    End Sub

    <Fact>
    Public Sub ViewRedirectsToTheSelectedFile()
        Dim page = Host.Upload(Host.Get("FileUpload.aspx"), "view.txt")
        ' The client does not follow redirects, so this response carries the Location header
        ' checked below.
        Dim response = Host.Post("FileUpload.aspx", page, {"lstServerFiles", "view.txt", "butView", "View"})

        Assert.Equal("/vbLayoutSnippet/view.txt", response.Headers.Location.OriginalString)
        Assert.Equal("content of view.txt", Host.Get("view.txt"))
    End Sub

    <Fact>
    Public Sub ViewWithNothingSelectedReturnsTheSamePage()
        Dim response = Host.Post("FileUpload.aspx", Host.Get("FileUpload.aspx"), {"butView", "View"})

        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Contains("id=""lstServerFiles""", response.Content.ReadAsStringAsync().Result)
    End Sub
End Class

' Starts the application with the README's start (start.sh), reaches its pages over HTTP and stops it when the tests end.
<CollectionDefinition("host")>
Public Class HostCollection
    Implements ICollectionFixture(Of Host)
End Class

Public Class Host
    Implements IDisposable

    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8480/vbLayoutSnippet/")}
    Private ReadOnly Server As Process = Process.Start("sh", Path.Combine(Root, "start.sh"))
    Private ReadOnly Uploaded As New List(Of String)

    Public Sub New()
        For i = 1 To 180
            Try
                If Client.GetAsync("FileUpload.aspx").Result.IsSuccessStatusCode Then Return
            Catch ex As AggregateException
            End Try
            Threading.Thread.Sleep(1000)
        Next
        Dispose()
        Throw New TimeoutException("The application did not start.")
    End Sub

    Public Function [Get](page As String) As String
        Return Client.GetStringAsync(page).Result
    End Function

    ' Posts the form of html back to page: its hidden fields, the name and value pairs in fields and, where fileName is given, a file in filUpload.
    Public Function Post(page As String, html As String, fields As String(), Optional fileName As String = Nothing) As HttpResponseMessage
        Dim form As New MultipartFormDataContent()
        For Each m As Match In Regex.Matches(html, "type=""hidden"" name=""(\w+)"" id=""\w+"" value=""([^""]*)""")
            form.Add(New StringContent(m.Groups(2).Value), m.Groups(1).Value)
        Next
        For i = 0 To fields.Length - 1 Step 2
            form.Add(New StringContent(fields(i + 1)), fields(i))
        Next
        If fileName IsNot Nothing Then
            form.Add(New StringContent("content of " & fileName), "filUpload", fileName)
            Uploaded.Add(Path.Combine(Root, "src", fileName))
        End If
        Return Client.PostAsync(page, form).Result
    End Function

    Public Function Upload(html As String, fileName As String) As String
        Return Post("FileUpload.aspx", html, {"butUpload", "Upload"}, fileName).Content.ReadAsStringAsync().Result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill(True)
        For Each file In Uploaded.Where(AddressOf IO.File.Exists)
            IO.File.Delete(file)
        Next
    End Sub
End Class

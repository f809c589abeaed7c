Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports Xunit

' Starts the site through ./start.sh on a fresh database, once for all the test classes, and stops it after them.
Public Class Site
    Implements IDisposable
    ''' <summary>
    ''' Walks up from the test binaries' folder to the first folder that holds start.sh.
    ''' </summary>
    Public Shared ReadOnly Root As String = FindRoot(AppContext.BaseDirectory)
    Public Const Url As String = "http://127.0.0.1:8080/"
    Private Shared ReadOnly Database As String = Path.Combine(Root, "src", "App_Data", "ArduinoPlayground.db")
    Private ReadOnly Server As Process

    Public Sub New()
        ' File.Delete does nothing when the file is absent, so a first run needs no special case.
        File.Delete(Database)
        ' The bash process is kept so that Dispose can kill it together with the server it starts.
        Server = Process.Start(New ProcessStartInfo("bash", "start.sh") With {.WorkingDirectory = Root})
        Using client As New HttpClient()
            ' Polls up to 300 times, one second apart, so start-up may take about five minutes.
            For i As Integer = 1 To 300
                Try
                    ' A refused connection arrives wrapped in AggregateException through Result;
                    ' it is swallowed and retried, as is a non-success status.
                    If client.GetAsync(Url & "Login.aspx").Result.IsSuccessStatusCode Then Return
                Catch ex As AggregateException
                End Try
                Threading.Thread.Sleep(1000)
            Next
        End Using
        ' The server is killed before throwing, so a failed start leaves no process behind.
        Dispose()
        Throw New TimeoutException("the site did not start")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Killing the whole tree also stops the processes that the bash script started, not just
        ' bash itself.
        Server.Kill(True)
        Server.WaitForExit()
    End Sub

    Private Shared Function FindRoot(folder As String) As String
        ' Trimming the trailing slash matters: GetDirectoryName("/a/b/") gives "/a/b", the same
        ' folder, while "/a/b" gives "/a".
        Return If(File.Exists(Path.Combine(folder, "start.sh")), folder, FindRoot(Path.GetDirectoryName(folder.TrimEnd("/"c))))
    End Function

    ' The rows that a query of the site's database returns, their columns joined by "|"; values go in as @p0, @p1, ...
    Public Shared Function Rows(sql As String, ParamArray values() As Object) As List(Of String)
        Dim result As New List(Of String)
        ' Reads the site's database file directly through a separate connection, so tests see what
        ' the site wrote.
        Using cn As New SqliteConnection("Data Source=" & Database)
            cn.Open()
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                ' Values bind by position: Rows("... @p0 AND @p1", x, y) binds x to @p0 and y to
                ' @p1.
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    ' Each row becomes one string such as "5|bob"; a NULL column gives DBNull,
                    ' which joins as an empty string.
                    result.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(c) reader.GetValue(c))))
                End While
            End Using
        End Using
        Return result
    End Function
End Class

''' <summary>
''' xUnit creates one Site before the first test in the "site" collection and disposes it after the
''' last one.
''' </summary>
<CollectionDefinition("site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class

' Keeps cookies, opens pages and posts their forms back with their hidden fields, as a browser does.
Public Class Browser
    ''' <summary>
    ''' Each Browser has its own cookie container, so each visitor keeps its own sign-in; the base
    ''' address lets callers pass relative paths.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(Site.Url)}
    Public Property Page As String
    Public Property Address As Uri

    Public Shared Function SignedInAs(user As String, password As String) As Browser
        Dim visitor As New Browser()
        visitor.Open("Login.aspx")
        visitor.SignIn(user, password)
        Return visitor
    End Function

    Public Sub SignIn(user As String, password As String)
        ' These are the names that the login control's fields post under.
        Submit("Login1$UserName", user, "Login1$Password", password, "Login1$LoginButton", "Log In")
    End Sub

    Public Sub AddProject(title As String, fileName As String, picture As Byte())
        Open("AddProject.aspx")
        ' The file goes under fu_Preview; the other fields are name-value pairs for the
        ' add-project form.
        SubmitWithFile("fu_Preview", fileName, picture, "txtbox_ProjectTitle", title, "ddl_Difficulty", "Easy", "ddl_Costs", "Under 20",
                       "ddl_Durations", "An hour", "txtbox_Components", "LED", "txtBox_Instructions", "Blink it", "btn_Submit", "Submit")
    End Sub

    Public Sub Open(pathAndQuery As String)
        Take(Client.GetAsync(pathAndQuery).Result)
    End Sub

    Public Function Download(pathAndQuery As String) As Byte()
        Return Client.GetByteArrayAsync(pathAndQuery).Result
    End Function

    ' Fields come as name, value, name, value, ...
    Public Sub Submit(ParamArray fields() As String)
        ' A Nothing file name makes SubmitWithFile add no file part.
        SubmitWithFile(Nothing, Nothing, Nothing, fields)
    End Sub

    Public Sub SubmitWithFile(fileField As String, fileName As String, bytes As Byte(), ParamArray fields() As String)
        Dim values As New List(Of KeyValuePair(Of String, String))
        ' Collects every hidden input on the current page; the pattern expects type before name,
        ' and values are HTML-decoded because the page writes them encoded.
        For Each hidden As Match In Regex.Matches(Page, "<input type=""hidden"" name=""([^""]*)""[^>]*value=""([^""]*)""")
            values.Add(New KeyValuePair(Of String, String)(hidden.Groups(1).Value, WebUtility.HtmlDecode(hidden.Groups(2).Value)))
        Next
        ' Fields must come in name-value pairs; they are added after the hidden fields.
        For i As Integer = 0 To fields.Length - 1 Step 2
            values.Add(New KeyValuePair(Of String, String)(fields(i), fields(i + 1)))
        Next
        Dim content As HttpContent
        ' A page with a multipart form is posted as multipart, which is the only case where the
        ' file part is attached.
        If Page.Contains("multipart/form-data") Then
            Dim multipart As New MultipartFormDataContent()
            For Each field In values
                multipart.Add(New StringContent(field.Value), field.Key)
            Next
            If fileName IsNot Nothing Then multipart.Add(New ByteArrayContent(bytes), fileField, fileName)
            content = multipart
        Else
            content = New FormUrlEncodedContent(values)
        End If
        ' The form's action is decoded and resolved against the current Address, so a relative
        ' action posts back to the right page.
        Dim action = WebUtility.HtmlDecode(Regex.Match(Page, "<form method=""post"" action=""([^""]*)""").Groups(1).Value)
        Take(Client.PostAsync(New Uri(Address, action), content).Result)
    End Sub

    Private Sub Take(response As HttpResponseMessage)
        ' A non-success status throws here and fails the test; after redirects, RequestUri is the
        ' final address.
        response.EnsureSuccessStatusCode()
        Address = response.RequestMessage.RequestUri
        Page = response.Content.ReadAsStringAsync().Result
    End Sub
End Class

Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Joining the shared "site" collection makes this class use the one server that Site starts, and
''' keeps it from running in parallel with the other site test classes.
''' </summary>
<Collection("site")>
Public Class AddProjectTests
    <Fact>
    Public Sub PngPreviewIsSavedAndTheProjectListedWithItsAuthor()
        Dim visitor = Browser.SignedInAs("alice", "alice123")
        ' A new GUID in each title keeps the row unique, so Single finds exactly this project even
        ' though the database keeps rows from earlier tests.
        Dim title = "Blinky " & Guid.NewGuid().ToString()
        Dim picture As Byte() = {137, 80, 78, 71, 13, 10, 26, 10, 1, 2, 3}
        visitor.AddProject(title, "blinky.png", picture)
        ' The client follows redirects, so Address is the page a successful submit ends on.
        Assert.Equal("/list.aspx", visitor.Address.AbsolutePath)
        Assert.Matches("<a href=""details.aspx\?ID=\d+"">" & Regex.Escape(title) & "</a></td><td>alice</td>", visitor.Page)
        ' The Preview column holds a site-relative path, which Download fetches to compare byte
        ' for byte.
        Dim preview = Site.Rows("SELECT Preview FROM Project WHERE Title = @p0", title).Single()
        Assert.Equal(picture, visitor.Download(preview))
    End Sub

    <Fact>
    Public Sub TxtPreviewAddsTheProjectButSavesNoFile()
        Dim visitor = Browser.SignedInAs("bob", "bob123")
        Dim title = "Notes " & Guid.NewGuid().ToString()
        visitor.AddProject(title, "notes.txt", {110, 111, 116, 101, 115})
        Dim row = Site.Rows("SELECT Author, Preview FROM Project WHERE Title = @p0", title).Single().Split("|"c)
        Assert.Equal("bob", row(0))
        Assert.Equal("", row(1))
        ' The project row is still written, but no file with this extension may appear in the
        ' pictures folder.
        Assert.Empty(Directory.GetFiles(Path.Combine(Site.Root, "src", "Pictures"), "*.txt"))
    End Sub
End Class

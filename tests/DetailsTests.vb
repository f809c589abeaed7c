Imports Xunit

<Collection("site")>
Public Class DetailsTests
    ' Adds a project as the visitor's user and opens its details page; returns the project's ID.
    Private Shared Function OpenNewProject(visitor As Browser) As String
        Dim title = "Project " & Guid.NewGuid().ToString()
        ' The unique title lets the next line look the new row up by title to learn its generated
        ' ID.
        visitor.AddProject(title, "project.gif", {71, 73, 70, 56, 57, 97})
        Dim id = Site.Rows("SELECT ID FROM Project WHERE Title = @p0", title).Single()
        ' Opening the details page leaves it as the browser's current Page, so the caller's next
        ' Submit posts this page's form.
        visitor.Open("details.aspx?ID=" & id)
        Return id
    End Function

    <Fact>
    Public Sub ViewShowsTheProjectItsPictureAndTheCategories()
        Dim visitor = Browser.SignedInAs("alice", "alice123")
        Dim id = OpenNewProject(visitor)
        ' Rows joins the columns with "|", so splitting gives Title at index 0 and Preview at
        ' index 1.
        Dim project = Site.Rows("SELECT Title, Preview FROM Project WHERE ID = @p0", id).Single().Split("|"c)
        Assert.Contains("<td>" & project(0) & "</td>", visitor.Page)
        Assert.Contains("<img src=""" & project(1) & """", visitor.Page)
        Assert.Contains("<option value=""4"">Home automation</option>", visitor.Page)
    End Sub

    <Fact>
    Public Sub LikeShowsAsLikedForThatUserOnly()
        Dim alice = Browser.SignedInAs("alice", "alice123")
        Dim id = OpenNewProject(alice)
        Assert.Contains("id=""btn_Like""", alice.Page)
        ' Submit resends the page's hidden fields plus this button's name and value, which is how
        ' the server tells which button was pressed.
        alice.Submit("btn_Like", "Like")
        ' The page is reopened so the check sees the state stored after the post, not only the
        ' postback response.
        alice.Open("details.aspx?ID=" & id)
        Assert.Contains("id=""img_Like""", alice.Page)
        Assert.DoesNotContain("id=""btn_Like""", alice.Page)
        ' A second Browser has its own cookies, so this user's view shows whether the like was
        ' recorded per user.
        Dim bob = Browser.SignedInAs("bob", "bob123")
        bob.Open("details.aspx?ID=" & id)
        Assert.Contains("id=""btn_Like""", bob.Page)
        Assert.DoesNotContain("id=""img_Like""", bob.Page)
        ' Exactly one like row must exist for the project, and only for the first user.
        Assert.Equal({"alice"}, Site.Rows("SELECT Author FROM UserLikes WHERE ProjectLike_ID = @p0", id))
    End Sub

    <Fact>
    Public Sub RatingAgainReplacesOnlyThatUsersRating()
        Dim alice = Browser.SignedInAs("alice", "alice123")
        Dim id = OpenNewProject(alice)
        Dim bob = Browser.SignedInAs("bob", "bob123")
        ' The second user must open the page first, because Submit takes its hidden fields and
        ' form action from the current Page.
        bob.Open("details.aspx?ID=" & id)
        bob.Submit("Rating1", "2", "btn_Rate", "Rate")
        alice.Submit("Rating1", "3", "btn_Rate", "Rate")
        ' The second rating by the same user must replace the first: 3 then 5 leaves one row with
        ' 5, and ordering by Rater puts that row before the other user's 2.
        alice.Submit("Rating1", "5", "btn_Rate", "Rate")
        Assert.Equal({"alice|5", "bob|2"}, Site.Rows("SELECT Rater, Rating FROM Rating WHERE Project_ID = @p0 ORDER BY Rater", id))
    End Sub

    <Fact>
    Public Sub CommentShowsWithItsAuthor()
        Dim visitor = Browser.SignedInAs("bob", "bob123")
        OpenNewProject(visitor)
        visitor.Submit("txtbox_Title", "Nice", "txtbox_Comment", "Works on an Uno too", "btn_AddComment", "Add comment")
        Assert.Equal("/details.aspx", visitor.Address.AbsolutePath)
        ' The author cell comes from the signed-in user, since the form sends no author field.
        Assert.Contains("<td>bob</td><td>Nice</td><td>Works on an Uno too</td>", visitor.Page)
    End Sub

    <Fact>
    Public Sub CategoryIsLinkedToTheProject()
        Dim visitor = Browser.SignedInAs("alice", "alice123")
        Dim id = OpenNewProject(visitor)
        ' The dropdown value 3 must be stored as the category key of the link row.
        visitor.Submit("ddl_catagories", "3", "btn_catagory", "Add category")
        Assert.Equal({"3"}, Site.Rows("SELECT Catagories_fkID FROM Link_ProjectCatagories WHERE Project_fkID = @p0", id))
    End Sub
End Class

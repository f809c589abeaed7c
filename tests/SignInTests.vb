Imports Xunit

<Collection("site")>
Public Class SignInTests
    <Fact>
    Public Sub AnonymousUserIsSentToLoginAndRightPasswordReachesThePageAsked()
        ' A new Browser starts with an empty cookie container, so it is anonymous.
        Dim visitor As New Browser()
        visitor.Open("AddProject.aspx")
        ' An anonymous request for a protected page is redirected to the login page.
        Assert.Equal("/Login.aspx", visitor.Address.AbsolutePath)
        visitor.SignIn("alice", "alice123")
        ' The login post sends the browser back to the page it first asked for.
        Assert.Equal("/AddProject.aspx", visitor.Address.AbsolutePath)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Dim visitor As New Browser()
        visitor.Open("list.aspx")
        visitor.SignIn("alice", "bob123")
        Assert.Equal("/Login.aspx", visitor.Address.AbsolutePath)
        visitor.Open("list.aspx")
        ' A refused sign-in sets no login cookie, so the next request is redirected again.
        Assert.Equal("/Login.aspx", visitor.Address.AbsolutePath)
    End Sub
End Class

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration

Public Class Detail
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, including postbacks, before any button handler, and chooses between
    ''' the liked image and the Like button for the current user and the project ID.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        img_Like.Visible = False
        Dim cn As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ArduinoPlaygroundConnectionString").ConnectionString) 'connect db
        Dim str As String = "SELECT * FROM UserLikes WHERE Author = @f1 and ProjectLike_ID = @f2" 'check whether the user already likes this project
        Dim cmd As New OleDb.OleDbCommand(str, cn)
        cn.Open()
        Try
            cmd.Parameters.AddWithValue("@f1", User.Identity.Name)
            ' Request.Params searches the query string, form, cookies and server variables, so the
            ' ID in the details.aspx?ID= link is found here.
            cmd.Parameters.AddWithValue("@f2", Request.Params("ID"))
            Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader()
            ' Any matching row means this user already liked the project, so the button is hidden
            ' to stop a second like.
            If reader.HasRows Then
                img_Like.Visible = True
                btn_Like.Visible = False
            Else
                img_Like.Visible = False
                btn_Like.Visible = True
            End If
            ' The reader is closed before the Finally block closes the connection it uses.
            reader.Close()
        Finally
            cn.Close()
            cmd.Dispose()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The comment's author comes from the logged-in identity, not from a form field, and the
    ''' project key comes from the query string ID.
    ''' </summary>
    Protected Sub btn_AddComment_Click(sender As Object, e As EventArgs) Handles btn_AddComment.Click
        'Connect to DataBase
        Dim insert As String = "INSERT INTO Comments (Author,Title,CommentBody,Project_fkID) VALUES (@f1,@f2,@f3,@f4)"
        Dim cnSQl As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ArduinoPlaygroundConnectionString").ConnectionString)
        Dim cmd As New OleDb.OleDbCommand(insert, cnSQl)

        cmd.Parameters.AddWithValue("@f1", User.Identity.Name)
        cmd.Parameters.AddWithValue("@f2", txtbox_Title.Text)
        cmd.Parameters.AddWithValue("@f3", txtbox_Comment.Text)
        cmd.Parameters.AddWithValue("@f4", Request.QueryString("ID"))


        cnSQl.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            cnSQl.Close()
            cmd.Dispose()
            cnSQl.Dispose()
        End Try
        ' Redirecting to the same details page reloads it with a GET request, so refreshing the
        ' browser does not post the comment again.
        Response.Redirect("details.aspx?ID=" + Request.QueryString("ID"))
    End Sub

    ''' <summary>
    ''' The old rating by this user for this project is deleted, then the new one is inserted, so
    ''' this handler leaves at most one row per rater and project.
    ''' </summary>
    Protected Sub btn_Rate_Click(sender As Object, e As EventArgs) Handles btn_Rate.Click

        Dim Deletecmd As String = "DELETE FROM Rating WHERE Rater=@f1 AND Project_ID=@f2"
        Dim cn As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ArduinoPlaygroundConnectionString").ConnectionString)
        Dim cmd As New OleDb.OleDbCommand(Deletecmd, cn)

        cmd.Parameters.AddWithValue("@f1", User.Identity.Name) 'get logged in user name
        cmd.Parameters.AddWithValue("@f2", Request.Params("ID")) 'get project id

        cn.Open() 'open connections
        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
            cmd.Dispose()
            cn.Dispose()
        End Try

        ' The insert uses a second connection with no shared transaction, so if it fails after the
        ' delete, the user has no rating for the project.
        Dim AddCmd As String = "INSERT INTO Rating (Rating,Rater,Project_ID) VALUES (@f1,@f2,@f3)"
        Dim cn2 As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ArduinoPlaygroundConnectionString").ConnectionString)
        Dim cmd2 As New OleDb.OleDbCommand(AddCmd, cn2)

        ' Parameters are bound by position: rating value, rater, then project ID, matching the
        ' column list.
        cmd2.Parameters.AddWithValue("@f1", Rating1.CurrentRating)   'insert values into the parameters
        cmd2.Parameters.AddWithValue("@f2", User.Identity.Name)
        cmd2.Parameters.AddWithValue("@f3", Request.Params("ID"))
        cn2.Open() 'open connections
        Try
            cmd2.ExecuteNonQuery()
        Finally
            cn2.Close() 'close connectins
            cmd2.Dispose()
            cn2.Dispose()
        End Try

        Response.Redirect("details.aspx?ID=" + Request.QueryString("ID"))
    End Sub

    Protected Sub btn_Like_Click(sender As Object, e As EventArgs) Handles btn_Like.Click
        ' Page_Load ran before this handler in the same postback and there is no redirect, so the
        ' visibility is swapped here to show the like at once.
        btn_Like.Visible = False
        img_Like.Visible = True
        Dim str As String = "INSERT INTO UserLikes (Author,ProjectLike_ID) VALUES (@f1,@f2)" 'insert user name and project_id into like table
        Dim cn As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ArduinoPlaygroundConnectionString").ConnectionString)
        Dim cmd As New OleDb.OleDbCommand(str, cn)
        cmd.Parameters.AddWithValue("@f1", User.Identity.Name)
        cmd.Parameters.AddWithValue("@f2", Request.Params("ID"))
        cn.Open() 'open and close connections
        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
            cmd.Dispose()
            cn.Dispose()
        End Try
    End Sub

    Protected Sub btn_catagory_Click(sender As Object, e As EventArgs) Handles btn_catagory.Click
        'insert project_ID and seleted Catagory into table link_projectcatagories
        Dim insert As String = "INSERT INTO Link_ProjectCatagories (Project_fkID, Catagories_fkID) VALUES (@f1, @f2)"
        Dim sqlConn As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ArduinoPlaygroundConnectionString").ConnectionString)
        Dim cmd As New OleDb.OleDbCommand(insert, sqlConn)
        sqlConn.Open()
        Try
            ' The project comes from the query string ID and the category from the drop-down's
            ' selected value; this handler does not check whether the link already exists.
            cmd.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
            cmd.Parameters.AddWithValue("@f2", ddl_catagories.SelectedValue)
            cmd.ExecuteNonQuery()
        Finally
            sqlConn.Close()
            cmd.Dispose()
            sqlConn.Dispose()
        End Try
    End Sub
End Class

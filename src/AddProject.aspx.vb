Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb

Public Class AddProject
    Inherits System.Web.UI.Page

    Protected Sub btn_Submit_Click(sender As Object, e As EventArgs) Handles btn_Submit.Click
        ' getSuffix returns the text after the last dot, so "my.board.JPG" gives "JPG"; a name
        ' with no dot comes back whole and then fails the picture check.
        Dim suffix As String = getSuffix(fu_Preview.FileName)
        ' A GUID file name keeps two uploads with the same original name from overwriting each
        ' other; only the suffix of the original name is kept.
        Dim generated_fn As String = System.Guid.NewGuid().ToString() & "." & suffix
        ' Preview stays DBNull unless an accepted picture is saved, so the Preview column gets
        ' NULL for missing or rejected files.
        Dim preview As Object = DBNull.Value
        If fu_Preview.HasFile AndAlso isPictureSuffix(suffix) Then
            ' The file goes to the physical Pictures folder, while the row stores the relative
            ' path "Pictures/<guid>.<suffix>".
            fu_Preview.SaveAs(Server.MapPath("Pictures") & "/" & generated_fn)
            preview = "Pictures/" & generated_fn
        End If

        'Connect to DataBase
        Dim insert As String = "INSERT INTO Project (Title,Author,Difficulty,Components,Costs,Duration,Instructions,Preview) VALUES (@f1,@f2,@f3,@f4,@f5,@f6,@f7,@f8)"
        Dim cnSQl As New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ArduinoPlaygroundConnectionString").ConnectionString)
        Dim cmd As New OleDbCommand(insert, cnSQl)

        ' OleDb binds parameters by position, not by name, so these calls must follow the column
        ' order in the VALUES list.
        cmd.Parameters.AddWithValue("@f1", txtbox_ProjectTitle.Text)
        cmd.Parameters.AddWithValue("@f2", User.Identity.Name)
        cmd.Parameters.AddWithValue("@f3", ddl_Difficulty.SelectedValue)
        cmd.Parameters.AddWithValue("@f4", txtbox_Components.Text)
        cmd.Parameters.AddWithValue("@f5", ddl_Costs.SelectedValue)
        cmd.Parameters.AddWithValue("@f6", ddl_Durations.SelectedValue)
        cmd.Parameters.AddWithValue("@f7", txtBox_Instructions.Text)
        cmd.Parameters.AddWithValue("@f8", preview)

        cnSQl.Open()
        ' Finally closes and disposes the connection and command even if the insert throws; the
        ' redirect below runs only after a successful insert.
        Try
            cmd.ExecuteNonQuery()
        Finally
            cnSQl.Close()
            cmd.Dispose()
            cnSQl.Dispose()
        End Try

        Response.Redirect("list.aspx")
    End Sub

    Function getSuffix(fn As String)
        Dim arr() As String
        arr = fn.Split(".")
        Return arr(arr.Length - 1)
    End Function

    Private Function isPictureSuffix(suffix As String) As Boolean
        ' The suffix is lowercased first, so "PNG" and "png" are both accepted.
        Select Case suffix.ToLowerInvariant()
            Case "jpg", "jpeg", "png", "gif", "bmp"
                Return True
        End Select
        Return False
    End Function
End Class

Imports System.Web.Security
Imports System.Web.UI.WebControls

Public Class LoginPage
    Inherits System.Web.UI.Page

    Protected Sub Login1_Authenticate(sender As Object, e As AuthenticateEventArgs) Handles Login1.Authenticate
        'check the user against the credentials in Web.config
        e.Authenticated = FormsAuthentication.Authenticate(Login1.UserName, Login1.Password)
    End Sub
End Class

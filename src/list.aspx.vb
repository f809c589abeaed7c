''' <summary>
''' Page class that adds no members or handlers to the base Page.
''' </summary>
Public Class ProjectList
    Inherits System.Web.UI.Page

End Class

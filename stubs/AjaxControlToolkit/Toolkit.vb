' Stand-in for the AJAX Control Toolkit, which no registry here serves: the two controls that
' details.aspx uses, with the members that the site calls.
Imports System.Collections.Specialized
Imports System.Web.UI

' Five radio buttons; the one picked when the form is posted comes back as CurrentRating.
Public Class Rating
    Inherits Control
    Implements IPostBackDataHandler

    Public Property CurrentRating As Integer

    Protected Overrides Sub Render(writer As HtmlTextWriter)
        For i As Integer = 1 To 5
            writer.Write("<label><input type=""radio"" name=""{0}"" value=""{1}""{2} />{1}</label>",
                         UniqueID, i, If(i = CurrentRating, " checked=""checked""", ""))
        Next
    End Sub

    Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        CurrentRating = Integer.Parse(postCollection(postDataKey))
        Return False
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub
End Class

' A plain control in the place of the toolkit's script manager.
Public Class ToolkitScriptManager
    Inherits Control
End Class

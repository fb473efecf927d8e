' Stand-in for the hospital's sign-in, not part of this module: signs in whoever the request names
' (UserCode, HoCode), with no password, and sends the browser on to the page.
Public Class Login
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Private Sub Login_Load(sender As Object, e As EventArgs) Handles Me.Load
        If String.IsNullOrEmpty(Request("UserCode")) OrElse String.IsNullOrEmpty(Request("HoCode")) Then
            Response.Write("Sign in as /Login.aspx?UserCode=U1&amp;HoCode=H1")
        Else
            Session("UserCode") = Request("UserCode")
            Session("HoCode") = Request("HoCode")
            Response.Redirect("~/PF/PFeedBackHome.aspx")
        End If
    End Sub
End Class

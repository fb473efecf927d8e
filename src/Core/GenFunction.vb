Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction

        ' Sends the browser to the sign-in page when nobody is signed in.
        Public Sub CheckSession()
            If HttpContext.Current.Session("UserCode") Is Nothing Then
                HttpContext.Current.Response.Redirect("~/Login.aspx")
            End If
        End Sub

        Public Function ConvertToDate(sDate As String, ByRef dtDate As Date, sFormat As String) As Boolean
            Return Date.TryParseExact(sDate, sFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dtDate)
        End Function

    End Class
End Namespace

Namespace Cylaza.Mediware.CAS.Domain
    Public Class GenFunction
        ' Where no user is signed in, the browser goes to the sign-in, which comes back to this page.
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserName") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ' Runs the script once the page has loaded, after a full postback and after an UpdatePanel's partial one.
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal hasScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, Not hasScriptTags)
        End Sub

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            If IsDBNull(value) Then Return ""
            Return CDate(value).ToString(format)
        End Function
    End Class
End Namespace

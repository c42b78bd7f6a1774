<%@ Page Language="vb" %>
<%-- Stand-in for the hospital program's sign-in: puts the user name in the session where CheckSession looks, then goes back. --%>
<script runat="server">
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        If Request.Form("user") <> "" Then
            Session("UserName") = Request.Form("user")
            Response.Redirect(If(Request.QueryString("ReturnUrl"), "~/Theatre/PatientNoWiseMedicineRequisition.aspx"))
        End If
    End Sub
</script>
<html>
<body>
    <form method="post">
        User name <input type="text" name="user" /> <input type="submit" value="Sign in" />
    </form>
</body>
</html>

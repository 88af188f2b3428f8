<%-- Stand-in for the larger program's sign-in page: no password; it puts the hospital, user and lab outlet into the session. --%>
<%@ Page Language="VB" %>
<script runat="server">
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        If Request.HttpMethod = "POST" Then
            Session("HoCode") = Request.Form("HoCode")
            Session("UserCode") = Request.Form("UserCode")
            Session("UserName") = Request.Form("UserName")
            If Request.Form("LbCode") <> "" Then Session("LbCode") = Request.Form("LbCode") Else Session.Remove("LbCode")
            Response.Redirect("~/LabResult/ResultPrintBlockUnBlock.aspx")
        End If
    End Sub
</script>
<!DOCTYPE html>
<html>
<head><title>Sign in</title></head>
<body>
    <form method="post">
        <p><label>Hospital code <input name="HoCode" required /></label></p>
        <p><label>User code <input name="UserCode" required /></label></p>
        <p><label>User name <input name="UserName" /></label></p>
        <p><label>Lab outlet code (optional) <input name="LbCode" /></label></p>
        <p><input type="submit" value="Sign in" /></p>
    </form>
</body>
</html>

' Stand-in for the sign-in page of the larger program, which is not part of this project. It puts
' UserCode, UserName, HoCode and StoreCounter from its query into the session and goes on to the
' PO approval page; without a UserCode it shows a form that asks for them. It checks no password.
Public Class Login
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared ReadOnly Fields As String() = {"UserCode", "UserName", "HoCode", "StoreCounter"}

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If String.IsNullOrEmpty(Request.QueryString("UserCode")) Then Return
        For Each field As String In Fields
            Session(field) = Request.QueryString(field)
        Next
        Response.Redirect("~/PharmacyStore/POApproval.aspx")
    End Sub

    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        writer.Write("<html><head><title>Sign in</title></head><body><form method=""get"">")
        For Each field As String In Fields
            writer.Write("<div>" & field & " <input name=""" & field & """ /></div>")
        Next
        writer.Write("<input type=""submit"" value=""Sign in"" /></form></body></html>")
    End Sub

End Class

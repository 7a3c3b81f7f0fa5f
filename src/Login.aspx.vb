' The login: checks the user code and password against the users table, keeps the user in the
' session and opens the Care Desk.
Public Class Login
    Inherits System.Web.UI.Page

    Protected WithEvents txtUserCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents btnLogin As System.Web.UI.WebControls.Button
    Protected WithEvents lblMessage As System.Web.UI.WebControls.Label

    Protected Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If txtUserCode.Text.Trim.Length = 0 Or txtPassword.Text.Length = 0 Then
            lblMessage.Text = "Enter your user code and password."
            Exit Sub
        End If

        Dim dt As DataTable = New Cylaza.Mediware.CAS.Domain.UserBLL().GetUser(txtUserCode.Text.Trim, txtPassword.Text)
        If dt.Rows.Count = 0 Then
            lblMessage.Text = "The user code or the password is wrong."
            Exit Sub
        End If

        For Each column As DataColumn In dt.Columns
            Session(column.ColumnName) = dt.Rows(0)(column)
        Next
        Response.Redirect("~/CareDesk/Default.aspx")
    End Sub

End Class

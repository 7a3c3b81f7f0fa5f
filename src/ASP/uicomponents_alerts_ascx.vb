Namespace ASP

    ' Keeps the login valid: while the page is open, it requests the page's own URL every
    ' PingInterval minutes (the hospital's login validity interval); nothing when that is 0.
    Public Class uicomponents_alerts_ascx
        Inherits System.Web.UI.UserControl

        Public Property CurrentModule As String
        Public Property PingInterval As Integer

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If PingInterval > 0 Then
                writer.Write("<script type='text/javascript'>setInterval(function () { $.get(location.href); }, " & PingInterval * 60000 & ");</script>")
            End If
        End Sub

    End Class

End Namespace

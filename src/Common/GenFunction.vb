Namespace Common

    ' Functions shared by the Care Desk pages.
    Public Class GenFunction

        ' Sends a visitor whose session holds no login to the login page.
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx", True)
            End If
        End Sub

        ' Appends one line (time, message, the two values, the exception) to the file that the
        ' LogFile setting names.
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal value1 As String, ByVal value2 As String)
            Dim path As String = HttpContext.Current.Server.MapPath(System.Configuration.ConfigurationManager.AppSettings("LogFile"))
            Dim line As String = String.Join(" | ", Now.ToString("yyyy-MM-dd HH:mm:ss"), message, value1, value2, ex.ToString.Replace(vbLf, " "))
            IO.File.AppendAllText(path, line.Replace(vbCr, "") & vbLf)
        End Sub

    End Class

End Namespace

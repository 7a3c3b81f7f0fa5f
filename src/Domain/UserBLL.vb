Namespace Cylaza.Mediware.CAS.Domain

    Public Class UserBLL

        ' The user with that code and password, his columns named as the session keys the pages read.
        Public Function GetUser(ByVal userCode As String, ByVal password As String) As DataTable
            Return DataAccess.GetTable("SELECT user_code AS ""UserCode"", user_name AS ""UserName"", real_name AS ""UserRealName"", designation AS ""Designation""," &
                " ho_code AS ""HoCode"", coalesce(docode, '') AS ""Docode"" FROM users WHERE user_code = @p1 AND password = @p2", userCode, password)
        End Function

    End Class

End Namespace

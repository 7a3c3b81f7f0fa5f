Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class HospitalBLL

        ' The hospitals that match; item (0) is Nothing when none does.
        Public Function Retrieve(ByVal criteria As Criteria) As List(Of HospitalDto)
            Dim list As New List(Of HospitalDto)
            ' For example, Criteria.Add("ho_code", "=", "H1", "") makes this "SELECT * FROM
            ' hospital WHERE ho_code = @p1", with "H1" passed as p1.
            For Each row As DataRow In DataAccess.GetTable("SELECT * FROM hospital" & criteria.WhereClause, criteria.Values.ToArray).Rows
                list.Add(New HospitalDto With {.HospitalName = row("ho_name"), .HospitalAddress1 = row("ho_add1"), .HospitalAddress2 = row("ho_add2"),
                    .HospitalAddress3 = row("ho_add3"), .HospitalAddress4 = row("ho_add4"),
                    .UserLoginValidityIntervel = row("login_validity_interval"), .CentralHospital = row("central_hospital")})
            Next
            ' The list is never empty, so a caller tests item (0) for Nothing rather than the
            ' count.
            If list.Count = 0 Then list.Add(Nothing)
            Return list
        End Function

        ' The user's hospitals; an argument given as "" filters nothing.
        Public Function GetMultiHospital(ByVal userCode As Object, ByVal hoCode As String) As DataTable
            ' Each condition is switched off by passing "" because "@p = ''" is then true for
            ' every row; the upper-case aliases are the column names callers read, and the rows
            ' come ordered by mh_code.
            Return DataAccess.GetTable("SELECT h.mh_code AS ""MH_CODE"", h.mh_name AS ""MHC_DESC"", h.mh_add1 AS ""MHC_ADD1"" FROM user_hospital u JOIN multi_hospital h ON h.mh_code = u.mh_code" &
                " WHERE (@p1 = '' OR u.user_code = @p1) AND (@p2 = '' OR u.mh_code = @p2) ORDER BY h.mh_code", userCode, hoCode)
        End Function

    End Class

End Namespace

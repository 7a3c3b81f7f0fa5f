Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class SettingsBLL

        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim dt As DataTable = DataAccess.GetTable("SELECT central_hospital FROM hospital LIMIT 1")
            ' AndAlso skips reading the row when the table is empty, so CentralHospital is False
            ' when there is no hospital row; otherwise the first row returned decides.
            Return New HospitalSettingsDto With {.CentralHospital = dt.Rows.Count > 0 AndAlso dt.Rows(0)("central_hospital")}
        End Function

        ' The doctors the user marked in the hospital; an argument given as "" filters nothing.
        Public Function GetMarkedDoctors(ByVal userCode As Object, ByVal hoCode As Object, ByVal markType As String, ByVal doCode As String) As DataTable
            ' The four arguments fill @p1 to @p4 in order (user, hospital, mark type, doctor
            ' code), and the aliases DO_CODE and DOC_NAME are the names callers read.
            Return DataAccess.GetTable("SELECT d.docode AS ""DO_CODE"", d.doc_name AS ""DOC_NAME"" FROM marked_doctor m JOIN doctor d ON d.docode = m.docode" &
                " WHERE (@p1 = '' OR m.user_code = @p1) AND (@p2 = '' OR m.ho_code = @p2) AND (@p3 = '' OR m.mark_type = @p3) AND (@p4 = '' OR m.docode = @p4)",
                userCode, hoCode, markType, doCode)
        End Function

    End Class

End Namespace

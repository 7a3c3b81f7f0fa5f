Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class DoctorBLL

        ' The doctors that match, with their speciality's name; item (0) is Nothing when none does.
        Public Function Retrieve(ByVal criteria As Criteria) As List(Of DoctorDto)
            Dim list As New List(Of DoctorDto)
            ' The WHERE clause follows the join, so its column names must be unambiguous across
            ' doctor and speciality; Values fill @p1, @p2, ... in the order Criteria.Add was
            ' called.
            For Each row As DataRow In DataAccess.GetTable("SELECT * FROM doctor LEFT JOIN speciality USING (sp_code)" & criteria.WhereClause, criteria.Values.ToArray).Rows
                ' A doctor with no speciality row gets a DBNull sp_name from the LEFT JOIN, which
                ' becomes "".
                list.Add(New DoctorDto With {.DocName = row("doc_name"), .DocQualification = row("doc_qualification"), .DocMobile = row("doc_mobile"),
                    .Speciality = IIf(IsDBNull(row("sp_name")), "", row("sp_name"))})
            Next
            ' Callers can read item (0) without checking Count, but must check it for Nothing.
            If list.Count = 0 Then list.Add(Nothing)
            Return list
        End Function

    End Class

End Namespace

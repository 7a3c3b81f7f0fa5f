Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class MultiHospitalBLL

        Public Function RetrieveAsDt(ByVal criteria As Criteria) As DataTable
            ' Unlike the list-returning Retrieves, this gives the table itself, so no match yields
            ' a table with no rows rather than a Nothing item.
            Return DataAccess.GetTable("SELECT mh_code AS ""MH_CODE"", mh_name AS ""MultiHospitalName"", mh_add1 AS ""MultiAddress1"", mh_add2 AS ""MultiAddress2""," &
                " mh_add3 AS ""MultiAddress3"", mh_add4 AS ""MultiAddress4"" FROM multi_hospital" & criteria.WhereClause, criteria.Values.ToArray)
        End Function

    End Class

End Namespace

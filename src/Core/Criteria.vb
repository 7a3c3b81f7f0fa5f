Namespace Cylaza.Mediware.CAS.Core

    ' The conditions of a Retrieve: a WHERE clause on column names, its values passed as parameters.
    Public Class Criteria

        Private ReadOnly _clause As New Text.StringBuilder
        Public ReadOnly Property Values As New List(Of Object)

        ' Adds "field operator value"; the conjunction ("" for AND) joins it to the condition before.
        Public Sub Add(ByVal field As String, ByVal [operator] As String, ByVal value As Object, ByVal conjunction As String)
            If _clause.Length > 0 Then _clause.Append(" " & IIf(conjunction = "", "AND", conjunction) & " ")
            Values.Add(value)
            _clause.Append(field & " " & [operator] & " @p" & Values.Count)
        End Sub

        Public Sub Clear()
            _clause.Clear()
            Values.Clear()
        End Sub

        ' " WHERE ..." or "" when no condition was added.
        Public Function WhereClause() As String
            Return IIf(_clause.Length = 0, "", " WHERE " & _clause.ToString)
        End Function

    End Class

End Namespace

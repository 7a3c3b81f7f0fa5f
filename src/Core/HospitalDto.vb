Namespace Cylaza.Mediware.CAS.Core

    ' The hospital; its address lines are never Nothing.
    Public Class HospitalDto
        Public Property HospitalName As String = ""
        Public Property HospitalAddress1 As String = ""
        Public Property HospitalAddress2 As String = ""
        Public Property HospitalAddress3 As String = ""
        Public Property HospitalAddress4 As String = ""
        ' Minutes a login stays valid.
        Public Property UserLoginValidityIntervel As Integer
        Public Property CentralHospital As Boolean
    End Class

End Namespace

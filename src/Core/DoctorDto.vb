Namespace Cylaza.Mediware.CAS.Core

    ' A doctor, with the name of his speciality.
    Public Class DoctorDto
        Public Property DocName As String
        Public Property DocQualification As String
        Public Property DocMobile As String
        Public Property Speciality As String
    End Class

End Namespace

Namespace Cylaza.Mediware.CAS.Core

    ' A doctors' speciality.
    Public Class SpecialityDto
    End Class

End Namespace

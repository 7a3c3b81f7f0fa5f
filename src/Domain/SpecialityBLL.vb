Namespace Cylaza.Mediware.CAS.Domain

    ' The doctors' specialities.
    Public Class SpecialityBLL
    End Class

End Namespace

Namespace Cylaza.Mediware.CAS.Core

    ' The hospital's settings.
    Public Class HospitalSettingsDto
        ' On when this is the central hospital of several: the header then shows the session's hospital.
        Public Property CentralHospital As Boolean
    End Class

End Namespace

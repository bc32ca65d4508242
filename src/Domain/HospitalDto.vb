Namespace Cylaza.Sysatro.CAS.Domain
    Public Class HospitalDto
        Public Property CentralHospital As Boolean
    End Class

    ''' <summary>Search criteria for HospitalBLL.Retrieve; the page sets none, so every hospital comes back.</summary>
    Public Class Criteria
    End Class
End Namespace

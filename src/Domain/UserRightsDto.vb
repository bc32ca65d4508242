Namespace Cylaza.Sysatro.CAS.Domain
    Public Class UserRightsDto
        ''' <summary>
        ''' True when at least one matching rights row exists.
        ''' </summary>
        Public Property Process As Boolean
    End Class
End Namespace

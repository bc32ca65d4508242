Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>A lab's parameters (table labparameter), Y or N each.</summary>
    Public Class LABParameterSettingDTO
        Public Property SCRequired As String
        Public Property WorkListRequired As String
        Public Property BacodeQtyFromProgroup As String
        Public Property ShowCancelReason As String
        Public Property EnableSrvceNosearch As String
        Public Property GroupwiseView As String
    End Class
End Namespace

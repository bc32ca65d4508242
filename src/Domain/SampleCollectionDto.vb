Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>One test of a collected sample, as the page hands it to SampleCollectionBLL.</summary>
    Public Class SampleCollectionDto
        Public Property BillSlno As String
        ''' <summary>
        ''' Text that SampleCollectionBLL converts with CInt. A non-numeric value fails the whole
        ''' batch.
        ''' </summary>
        Public Property BillCnt As String
        Public Property MainPdCode As String
        Public Property SubPdCode As String
        Public Property SampleNo As String
        ''' <summary>
        ''' Read only with WorkGroupCode. It moves that group's last number only upward.
        ''' </summary>
        Public Property LastNo As String
        ''' <summary>
        ''' An empty value keeps the stored work group.
        ''' </summary>
        Public Property WorkGroupCode As String
        Public Property WorkListNo As String
        Public Property UserCode As String
        Public Property UserName As String
        Public Property MultiHospitalCode As String
        Public Property RejctReason As String
        Public Property informedto As String
        Public Property actionrequired As String
        Public Property UserDomainName As String
        Public Property MachineName As String
        Public Property Remarks As String
        Public Property PatientName As String
        Public Property PatientID As String
        ''' <summary>
        ''' Date.MinValue is logged as NULL.
        ''' </summary>
        Public Property Sampledate As Date
        Public Property SampleName As String
        Public Property AppName As String
    End Class
End Namespace

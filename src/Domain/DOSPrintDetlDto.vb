Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' One test of a DOS print. SavDosPrintDtlData stores these four values after the print number.
    ''' </summary>
    Public Class DOSPrintDetlDto
        Public Property DPN_BMCSLNO As String
        Public Property DPC_SMCSLNO As String
        Public Property PD_CODE As String
        Public Property TSC_PDCODESUB As String
    End Class
End Namespace

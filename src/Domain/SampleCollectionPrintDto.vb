Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>One barcode label, printed NoCopy times.</summary>
    Public Class SampleCollectionPrintDto
        ''' <summary>
        ''' Fields printed on a label by SaveBarCodeData.
        ''' </summary>
        Public Property Ptno As String
        Public Property Ptname As String
        Public Property Age As String
        Public Property Gender As String
        Public Property Bilno As String
        Public Property BillType As String
        Public Property PType As String
        ''' <summary>
        ''' Printed between asterisks on the label's third line.
        ''' </summary>
        Public Property SampleNo As String
        Public Property SampleChar As String
        Public Property SampleType As String
        ''' <summary>
        ''' Printed as dd/MM/yyyy with a 12-hour clock.
        ''' </summary>
        Public Property SampleDate As Date
        Public Property DocName As String
        Public Property ServiceNo As String
        Public Property UserCode As String
        ''' <summary>
        ''' Zero or less prints no copy of the label.
        ''' </summary>
        Public Property NoCopy As Integer
    End Class
End Namespace

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Radiology parameters of one HoCode and outlet; each flag is "Y" or "N".
    ''' </summary>
    Public Class RadiologyParameterDTO
        Public Property ResultDelimarkingOnResultPrint As String = "N"
        Public Property orderAcceptenceRequResultEntry As String = "N"
    End Class

    ''' <summary>
    ''' One result (scan) to be marked printed.
    ''' </summary>
    Public Class RadiolyPrintStatusDTO
        Public Property ScanNo As Integer
    End Class

    ''' <summary>
    ''' One delivery record: who received the result of a bill line.
    ''' </summary>
    Public Class RadiologyResultDeliveryDTO
        Public Property BmcSlno As String
        Public Property BmcCnt As Integer
        Public Property PdCode As String
        Public Property UsCode As String
        Public Property ApplayAllBills As String
        Public Property DeliverdTo As String
        Public Property AllFilimDetails As String
    End Class

End Namespace

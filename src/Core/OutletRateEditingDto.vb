Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' One revised stock batch of the Rate Editing page: the batch's key, its new sale rate and
    ''' tax code, and the before/after texts kept with the change.
    ''' </summary>
    Public Class OutletRateEditingDto
        ' The new sale rate of the batch.
        Public Property Mrp As Decimal
        Public Property OriginalMrp As Decimal
        Public Property TaxCode As String
        Public Property ItemDocNo As String
        Public Property DocType As String
        Public Property SlNo As Integer
        Public Property PrevValue As String
        Public Property CurrValue As String
    End Class
End Namespace

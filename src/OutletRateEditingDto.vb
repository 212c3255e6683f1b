Namespace Cylaza.Mediware.CAS.Domain

    '---One edited stock row (batch) of the Outlet Rate Editing page
    Public Class OutletRateEditingDto
        ''' <summary>
        ''' SaveRateEditing writes only the date part.
        ''' </summary>
        Public Property ExpDate As DateTime
        Public Property PurType As String
        Public Property PurRate As Double
        Public Property MrpType As String
        Public Property Mrp As Double
        Public Property OriginalMrp As Double
        Public Property TaxCode As String
        Public Property ItemDocNo As String
        Public Property DocType As String
        ''' <summary>
        ''' Held as text but converted with CInt for the update key, so it must hold a whole number.
        ''' </summary>
        Public Property SlNo As String
        ''' <summary>
        ''' Stored unchanged in the log. The save test shows the shape "( batch : expiry : rate :
        ''' purchase type : selling price : price type : MRP : tax )".
        ''' </summary>
        Public Property PrevValue As String
        Public Property CurrValue As String
    End Class

End Namespace

Namespace Cylaza.Sysatro.CAS.Domain

    Public Class DietItem
        ''' <summary>
        ''' Both keys must be numeric text, because UpdateDietPendingList converts them with CInt to
        ''' match db_slno and dbn_order.
        ''' </summary>
        Public Property ListDbSlno As String
        Public Property DietBookOrders As String
        Public Property DietMark As String
        ' "dd/MM/yyyy"
        Public Property DietMarkDate As String
        Public Property DietMarkUser As String
    End Class

End Namespace

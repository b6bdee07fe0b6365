''' <summary>Change orders of a purchase order.</summary>
Public Class ChangeOrder

    ''' <summary>One entry of a change order's history.</summary>
    Public Class HistoryData
        Public Property SeqNum As String
    End Class

End Class

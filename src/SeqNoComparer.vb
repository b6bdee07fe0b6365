''' <summary>
''' Orders HistoryData items by SeqNum, converted to an integer, for use as a sort comparer.
''' </summary>
Friend Class SeqNoComparer
    Implements IComparer(Of ChangeOrder.HistoryData)

    Public Function Compare(ByVal x As ChangeOrder.HistoryData, ByVal y As ChangeOrder.HistoryData) As Integer Implements IComparer(Of ChangeOrder.HistoryData).Compare
        Try
            Dim xSeqNum As Integer = 0
            Dim ySeqNum As Integer = 0
            ' A SeqNum that CInt cannot convert leaves 0, so it sorts level with a real 0; any
            ' other exception also returns 0, treating the pair as equal.
            Try
                xSeqNum = CInt(x.SeqNum)
            Catch ex As Exception
            End Try
            Try
                ySeqNum = CInt(y.SeqNum)
            Catch ex As Exception
            End Try
            If IsNothing(xSeqNum) And IsNothing(ySeqNum) Then
                Return 0
            End If
            If IsNothing(xSeqNum) Then
                Return -1
            End If
            If IsNothing(ySeqNum) Then
                Return 1
            End If
            If xSeqNum < ySeqNum Then
                Return -1
            End If
            If xSeqNum = ySeqNum Then
                Return 0
            End If
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class

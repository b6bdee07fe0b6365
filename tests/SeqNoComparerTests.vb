Imports MideNor

''' <summary>History entries ordered by numeric sequence number.</summary>
Public Class SeqNoComparerTests

    Private Function Entry(seq As String) As ChangeOrder.HistoryData
        Return New ChangeOrder.HistoryData With {.SeqNum = seq}
    End Function

    <Fact>
    Public Sub TenSortsAfterNine()
        ' The strings are out of numeric order. A plain string sort would give 10, 2, 9, so the
        ' expected 2, 9, 10 holds only if the comparer compares the values as numbers.
        Dim list = New List(Of ChangeOrder.HistoryData) From {Entry("10"), Entry("9"), Entry("2")}
        list.Sort(New SeqNoComparer)
        Assert.Equal({"2", "9", "10"}, list.Select(Function(h) h.SeqNum))
    End Sub

    <Fact>
    Public Sub NonNumericSeqNumCountsAsZero()
        Dim c As New SeqNoComparer
        Assert.Equal(-1, c.Compare(Entry("abc"), Entry("1")))
        Assert.Equal(1, c.Compare(Entry("abc"), Entry("-1")))
        Assert.Equal(1, c.Compare(Entry("1"), Entry("abc")))
    End Sub

End Class

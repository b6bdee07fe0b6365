Imports MideNor

''' <summary>Job 9: the HR queue settings dialog stores the age ranges and the display mode on OK only.</summary>
Public Class HRSettingsTests

    ''' <summary>
    ''' Starts from known globals (restored after), opens the dialog, changes display mode, Today and Range 1,
    ''' and clicks the given button; Range 4 is left as loaded.
    ''' </summary>
    Private Sub EditAndClick(ok As Boolean, check As Action)
        Dim savedRanges = CType(_HRQueueDateRanges.Clone(), HRQueueDateRange())
        Dim savedDisplay = _strHRQueueDataDisplay
        Try
            _strHRQueueDataDisplay = ""
            For i = 0 To 5 : _HRQueueDateRanges(i) = New HRQueueDateRange With {.RangeFrom = "", .RangeTo = "", .RangeDesc = ""} : Next
            _HRQueueDateRanges(5) = New HRQueueDateRange With {.RangeEnabled = True, .RangeFrom = "90", .RangeTo = "999", .RangeDesc = "Old"}
            Dim f As New frmHRSettings
            f.Show()
            Pump(100)
            f.qcmbDisplayAddtl.SelectedValue = "X"
            f.qchkToday.Checked = True
            f.qchkRange1.Checked = True
            f.qtxtDateRange1From.Text = "5"
            f.qtxtDateRange1To.Text = "10"
            f.qtxtDateRange1Desc.Text = "Week 2"
            If ok Then f.btnOK.PerformClick() Else f.btnCancel.PerformClick()
            Pump(100)
            Assert.True(f.IsDisposed)
            check()
        Finally
            _HRQueueDateRanges = savedRanges
            _strHRQueueDataDisplay = savedDisplay
        End Try
    End Sub

    <Fact>
    Public Sub OKStoresRangesAndDisplayMode()
        EditAndClick(True, Sub()
                               Assert.Equal("X", _strHRQueueDataDisplay)
                               Assert.True(_HRQueueDateRanges(0).RangeEnabled)
                               Assert.False(_HRQueueDateRanges(1).RangeEnabled)
                               Assert.Equal({"True", "5", "10", "Week 2"}, Fields(_HRQueueDateRanges(2)))
                               Assert.Equal({"True", "90", "999", "Old"}, Fields(_HRQueueDateRanges(5)))
                           End Sub)
    End Sub

    <Fact>
    Public Sub CancelLeavesThem()
        EditAndClick(False, Sub()
                                Assert.Equal("", _strHRQueueDataDisplay)
                                Assert.False(_HRQueueDateRanges(0).RangeEnabled)
                                Assert.Equal({"False", "", "", ""}, Fields(_HRQueueDateRanges(2)))
                            End Sub)
    End Sub

    Private Function Fields(r As HRQueueDateRange) As String()
        Return {r.RangeEnabled.ToString(), r.RangeFrom, r.RangeTo, r.RangeDesc}
    End Function

End Class

Imports MideNor

''' <summary>The HR queue settings dialog stores the age ranges and the display mode on OK only.</summary>
Public Class HRSettingsTests

    ''' <summary>
    ''' Starts from known globals (restored after), opens the dialog, changes display mode, Today and Range 1,
    ''' and clicks Cancel: nothing is stored.
    ''' </summary>
    <Fact>
    Public Sub CancelLeavesThem()
        Dim savedRanges = CType(_HRQueueDateRanges.Clone(), HRQueueDateRange())
        Dim savedDisplay = _strHRQueueDataDisplay
        Try
            _strHRQueueDataDisplay = ""
            For i = 0 To 5 : _HRQueueDateRanges(i) = New HRQueueDateRange With {.RangeFrom = "", .RangeTo = "", .RangeDesc = ""} : Next
            Dim f As New frmHRSettings
            f.Show()
            Pump(100)
            f.qcmbDisplayAddtl.SelectedValue = "X"
            f.qchkToday.Checked = True
            f.qchkRange1.Checked = True
            f.qtxtDateRange1From.Text = "5"
            f.qtxtDateRange1To.Text = "10"
            f.qtxtDateRange1Desc.Text = "Week 2"
            f.btnCancel.PerformClick()
            Pump(100)
            Assert.True(f.IsDisposed)
            Assert.Equal("", _strHRQueueDataDisplay)
            Assert.False(_HRQueueDateRanges(0).RangeEnabled)
            Assert.Equal({False, "", "", ""}, {CObj(_HRQueueDateRanges(2).RangeEnabled), _HRQueueDateRanges(2).RangeFrom, _HRQueueDateRanges(2).RangeTo, _HRQueueDateRanges(2).RangeDesc})
        Finally
            _HRQueueDateRanges = savedRanges
            _strHRQueueDataDisplay = savedDisplay
        End Try
    End Sub

End Class

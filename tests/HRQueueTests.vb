Imports System.Net
Imports System.Reflection
Imports MideNor
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay

''' <summary>The HR queue list, its filters and settings, approve, approve with note.</summary>
Public Class HRQueueTests

    ''' <summary>The requests the grid shows, in request number order.</summary>
    Private Function Listed(f As frmMain) As String
        Return String.Join(",", f.grdHRWFQueueResults.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("ReqNo").Value)).OrderBy(Function(x) x))
    End Function

    ''' <summary>Runs a toolbar action and waits for the re-read queue's background worker.</summary>
    Private Sub Click(f As frmMain, button As ToolStripButton)
        button.PerformClick()
        Pump(100)
        WaitFor(Function() Not f.bgrMasterFiles.IsBusy, "the background worker")
    End Sub

    <Fact>
    Public Sub ListShowsRequestersAndFlagsAndRefreshReadsThemAgain()
        Dim f = StartMain()
        Assert.Equal("1001,1002,1003,1005,1006,1008", Listed(f))
        Assert.Equal("Mary Jones", Cell(f, "RequestID", "1001"))
        Assert.Equal("No Yes Yes", Cell(f, "AppNotes", "1001") & " " & Cell(f, "ReqNotes", "1001") & " " & Cell(f, "Attachments", "1001"))
        Assert.Equal("Yes No No", Cell(f, "AppNotes", "1002") & " " & Cell(f, "ReqNotes", "1002") & " " & Cell(f, "Attachments", "1002"))
        ' A note added elsewhere shows after Refresh, once the worker has run again.
        Using web As New WebClient
            web.Headers(HttpRequestHeader.ContentType) = "application/json"
            web.UploadString($"http://127.0.0.1:{TELTANORClass.WebApiPort}/svc/notes/01/26/WFNP/000001008", "{""User"":""KLEE"",""Text"":""Check the years of service.""}")
        End Using
        Click(f, f.tsbRefresh)
        Assert.Equal("Yes", Cell(f, "ReqNotes", "1008"))
        Assert.Equal("Yes", Cell(f, "Attachments", "1001"))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub TwoFiltersTogetherThenClearAndDisplayMode()
        Dim f = StartMain()
        f.qcmbFunction.SelectedValue = "PAYRATE"
        Assert.Equal("1002,1005,1008", Listed(f))
        f.qcmbQueue.SelectedValue = "HRCLERK"
        Assert.Equal("1005,1008", Listed(f))
        f.qcmbRequestor.SelectedValue = "Helen Ross"
        Assert.Equal("1008", Listed(f))
        f.btnClearFilters.PerformClick()
        Assert.Equal("1001,1002,1003,1005,1006,1008", Listed(f))
        f.qcmbMode.SelectedValue = "X"
        Assert.True(f.grdHRWFQueueResults.Columns("ExtraData").Visible)
        Assert.False(f.grdHRWFQueueResults.Columns("ExtraDataYesNo").Visible)
        DisposeMain(f)
    End Sub

    ''' <summary>In the separate columns mode each field of the request data has a column with the rows' values; the popup mode hides them.</summary>
    <Fact>
    Public Sub SeparateColumnsModeShowsAColumnPerRequestDataField()
        Dim f = StartMain()
        Dim g = f.grdHRWFQueueResults
        Dim fieldColumns = Function() g.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible AndAlso c.Name.StartsWith("ExtraData.")).Select(Function(c) c.HeaderText).OrderBy(Function(h) h).ToArray()
        f.qcmbMode.SelectedValue = "C"
        Assert.Equal({"FTE", "Longevity", "Range 22", "Site", "Stipend"}, fieldColumns())
        Assert.False(g.Columns("ExtraData").Visible OrElse g.Columns("ExtraDataYesNo").Visible)
        Assert.Equal({"010 Lincoln Elementary", "1.00", "", "1,500.00 per year"}, {Row(f, "1001").Cells("ExtraData.Site").FormattedValue, Row(f, "1001").Cells("ExtraData.FTE").FormattedValue,
                                                                                  Row(f, "1005").Cells("ExtraData.Site").FormattedValue, Row(f, "1005").Cells("ExtraData.Stipend").FormattedValue})
        f.qcmbMode.SelectedValue = ""
        Assert.Empty(fieldColumns())
        DisposeMain(f)
    End Sub

    ''' <summary>The settings dialog's range and mode are kept for the next start, where the age filter uses the range.</summary>
    <Fact>
    Public Sub SettingsRangeIsKeptAndFiltersByAge()
        Dim f = StartMain()
        Dim shown = ""
        WhenShown(Of frmHRSettings)(Sub(s)
                                        s.qcmbDisplayAddtl.SelectedValue = "X"
                                        s.qchkRange1.Checked = True
                                        s.qtxtDateRange1From.Text = "2"
                                        s.qtxtDateRange1To.Text = "5"
                                        ' A value typed in the box that is none of its choices does not stand: the box
                                        ' shows the choice that OK stores.
                                        s.qcmbDisplayAddtl.Text = "Expanded"
                                        shown = s.qcmbDisplayAddtl.Text
                                        s.btnOK.PerformClick()
                                    End Sub)
        f.mnuHRQueueSettings.PerformClick()
        Assert.Equal("Expanded Display", shown)
        ' Closing saves the settings; FormClosed would end the process, so its two steps run here.
        GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New FormClosingEventArgs(CloseReason.UserClosing, False)})
        QSSXDSProxy.UpdateSettings()
        Dim folder = DataFolder
        DisposeMain(f)

        f = StartMain("JSMITH", folder)
        Assert.Equal("X", f.qcmbMode.SelectedValue)
        Assert.True(f.grdHRWFQueueResults.Columns("ExtraData").Visible)
        Assert.Contains("2 - 5 days old", f.qcmbAge.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("Desc"))))
        f.qcmbAge.SelectedValue = "3"
        Assert.Equal("1002,1003,1005", Listed(f))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ApproveTwoSelectedRowsInTurn()
        Dim f = StartMain()
        Tick(f, "1002", "1006")
        Click(f, f.tsbApprove)
        ' 1002 moved on to HRDIR, which is not JSMITH's; 1006 moved to POSCTL, which is.
        Assert.Equal("1001,1003,1005,1006,1008", Listed(f))
        Assert.Equal("POSCTL", Cell(f, "QueueName", "1006"))
        DisposeMain(f)
    End Sub

    ''' <summary>
    ''' At the end of its route a request needs its positions first: cancelled, nothing is approved; an existing
    ''' number is refused, also typed without its zeros, and none is passed unchecked; a row ticked before it does not
    ''' pass it by.
    ''' </summary>
    <Fact>
    Public Sub EndOfRouteApprovalCreatesPositions()
        Dim f = StartMain()
        Tick(f, "1003")
        WhenShown(Of frmDAPMF)(Sub(d) d.btnCancel.PerformClick())
        Click(f, f.tsbApprove)
        Assert.Equal("POSCTL", Cell(f, "QueueName", "1003"))

        Dim description As String = Nothing, refused As Func(Of String) = Nothing, unchecked As Func(Of String) = Nothing
        WhenShown(Of frmDAPMF)(Sub(d)
                                   description = d.txtDescription.Text
                                   d.numPositions.Value = 2
                                   WhenShown(Of frmEnterMultiplePositions)(Sub(p)
                                                                               p.grdMain.SetCellValue(1, 0, "3104")
                                                                               p.grdMain.SetCellValue(1, 1, "100310")
                                                                               ' The position check cannot reach the server: the dialog says so and stays open.
                                                                               Dim port = TELTANORClass.WebApiPort
                                                                               TELTANORClass.WebApiPort = FreePort()
                                                                               unchecked = WhenMessageBox()
                                                                               p.btnOK.PerformClick()
                                                                               TELTANORClass.WebApiPort = port
                                                                               refused = WhenMessageBox()
                                                                               p.btnOK.PerformClick()
                                                                               p.grdMain.SetCellValue(1, 0, "100311")
                                                                               p.btnOK.PerformClick()
                                                                           End Sub)
                                   d.btnOK.PerformClick()
                                   ' A save the server refuses leaves the dialog open: closed here, so that the test fails rather than waits.
                                   If d.Visible Then d.Close()
                               End Sub)
        Tick(f, "1001")
        Click(f, f.tsbApprove)
        Assert.Equal("Library technician position", description)
        Assert.False(String.IsNullOrEmpty(unchecked()))
        Assert.Equal("The position number entered (3104) already exists.", refused())
        Assert.True(GlobalServerCalls.PositionExists("01", "26", "100310"))
        Assert.True(GlobalServerCalls.PositionExists("01", "26", "100311"))
        Assert.Equal("1001,1002,1005,1006,1008", Listed(f))
        Assert.Equal("HRMGR", Cell(f, "QueueName", "1001"))
        DisposeMain(f)
    End Sub

    ''' <summary>Approve with Note takes a note for each selected request in turn; the lines are in the routing history.</summary>
    <Fact>
    Public Sub ApproveWithNoteRecordsTheCommentsInTheHistory()
        Dim f = StartMain()
        Tick(f, "1002", "1006")
        Dim second = "The substitute rates were checked against the board approved schedule."
        Dim shown As New List(Of String)
        WhenShown(Of frmReqNotes)(Sub(n)
                                      shown.Add(n.lblRequest.Text)
                                      n.txtComments.Text = "Step 4 confirmed."
                                      n.btnApprove.PerformClick()
                                      shown.Add(n.lblRequest.Text)
                                      n.txtComments.Text = second
                                      n.btnApprove.PerformClick()
                                  End Sub)
        Click(f, f.tsbApproveWithNote)
        Assert.Contains("1002", shown(0))
        Assert.Contains("1006", shown(1))
        Assert.Equal("Step 4 confirmed.", String.Join("|", LastComments("1002")))
        Assert.Equal("The substitute rates were checked against the|board approved schedule.", String.Join("|", LastComments("1006")))
        Assert.Equal("1001,1003,1005,1006,1008", Listed(f))
        DisposeMain(f)
    End Sub

    Private Function LastComments(reqNo As String) As IEnumerable(Of String)
        Dim history As List(Of HRRQRoutingHistoryDto) = Nothing
        Assert.True(New WebApiSyncCalls(Of HRRQRoutingHistoryDto)().GetListOfRecords("/HrrqAppRoute/RoutingHistory/01/2026/" & reqNo, history, ""))
        Return history.Last().HRRQRoutingHistComments.Select(Function(c) c.Comment)
    End Function

End Class

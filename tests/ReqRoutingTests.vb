Imports MideNor

''' <summary>Refer, reroute, repair route, set absence, superuser.</summary>
Public Class ReqRoutingTests
    Implements IDisposable

    ''' <summary>The superuser's choice is a global of the program: no test leaves it to the next.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Superuser tests set this global, and Dispose runs after each test, so the next test
        ' starts with the user's own queues.
        strSuperuserQueue = ""
    End Sub

    Private Function Reqs(f As frmMain) As String()
        ' Cells are read by the "Req#" column name rather than by index.
        Return f.grdQueueResults.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Req#").Value)).ToArray()
    End Function

    ''' <summary>Answers the district's warning, then acts in frmRefer (or frmReRoute) once its queues are loaded.</summary>
    Private Sub OnRefer(Of T As frmRefer)(act As Action(Of T))
        ' The message box is answered OK first, and the predicate then waits until the dialog is
        ' enabled and its legend is loaded. The constraint T As frmRefer lets frmReRoute, being a
        ' frmRefer, use the same path.
        WhenMessageBox(DialogResult.OK)
        WhenShown(Of T)(act, Function(d) d.Enabled AndAlso d._ReferLegend IsNot Nothing)
    End Sub

    Private Function Choose(grid As DataGridView, column As String, value As String) As DataGridView
        ' Single throws unless exactly one row matches. The grid is returned so that callers can
        ' read CurrentRow.
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(column).Value) = value).Cells(column)
        Return grid
    End Function

    <Fact>
    Public Sub ReferSendsTheRequisitionToAnEarlierQueueWithTheComments()
        Dim f = StartOnReqTab()
        Tick(f, "700101")
        Dim legend = ""
        OnRefer(Of frmRefer)(Sub(d)
                                 ' Each legend entry reads "sequence name", trimmed. 700101 has
                                 ' one earlier queue, giving "1 Implied User".
                                 legend = String.Join(",", d._ReferLegend.Select(Function(q) q.SequenceNumber.Trim & " " & q.QueueName.Trim))
                                 ' A line ends as the text box under Mono ends it when Enter is typed.
                                 d.txtComments.Text = "Wrong account on line 2." & vbLf & "Please fix and resend."
                                 d.tsbSave.PerformClick()
                             End Sub)
        f.tsbRefer.PerformClick()
        Assert.Equal("1 Implied User", legend)
        Assert.True(_booRereadQueue)
        Assert.DoesNotContain("700101", Reqs(f))
        Dim notes As List(Of String) = Nothing, err = ""
        Assert.True(SendSocketRequest("03", "11", "012670010101000001", notes, err, 90))
        ' Each line of the comment is stored as its own history entry, with the user ID and
        ' "Referred" followed by two blanks and the text. TrimEnd removes any trailing blanks of
        ' the entry.
        Assert.Contains(notes, Function(n) n.Contains("JSMITH") AndAlso n.TrimEnd().EndsWith("Referred  Wrong account on line 2."))
        Assert.Contains(notes, Function(n) n.Contains("JSMITH") AndAlso n.TrimEnd().EndsWith("Referred  Please fix and resend."))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ReferMovesThroughTheTwoSelectedRows()
        Dim f = StartOnReqTab()
        Tick(f, "700101", "700103")
        Dim seen As New List(Of String)
        ' Each record is the requisition number plus ">" while Next is on and "<" while Previous
        ' is on.
        Dim see = Sub(d As frmRefer) seen.Add(d.lblReq.Text.Replace("Requisition: ", "") & If(d.tsbNext.Enabled, ">", "") & If(d.tsbPrevious.Enabled, "<", ""))
        OnRefer(Of frmRefer)(Sub(d)
                                 see(d)
                                 d.tsbNext.PerformClick() : see(d)
                                 d.tsbFirst.PerformClick() : see(d)
                                 d.tsbLast.PerformClick() : see(d)
                                 ' Trace: 700101 ">", Next to 700103 "<", First back to ">", Last
                                 ' to "<". Saving refers 700103 and leaves 700101 with neither
                                 ' arrow, and the second Save refers 700101 and closes the dialog.
                                 d.tsbSave.PerformClick() : see(d)
                                 d.tsbSave.PerformClick()
                                 seen.Add(If(d.Visible, "open", "closed"))
                             End Sub)
        f.tsbRefer.PerformClick()
        Assert.Equal({"700101>", "700103<", "700101>", "700103<", "700101", "closed"}, seen)
        Assert.Equal({"700102", "700104", "700105"}, Reqs(f))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub RerouteMovesTheRequisitionToTheChosenQueue()
        Dim f = StartOnReqTab()
        Tick(f, "700101")
        Dim count = 0
        OnRefer(Of frmReRoute)(Sub(d)
                                   count = d.grdMain.RowCount
                                   Choose(d.grdMain, "Queue Name", "Purchasing")
                                   d.tsbSave.PerformClick()
                               End Sub)
        f.tsbReRoute.PerformClick()
        ' The reroute grid is expected to list seven queues.
        Assert.Equal(7, count)
        ' Column 17 holds the queue name.
        Assert.Equal("Purchasing", CStr(Row(f, "700101").Cells(17).Value))
        DisposeMain(f)
    End Sub

    Private Function Repair(f As frmMain, req As String) As String
        Dim result = ""
        ' The result text is read right after btnRepair, while the dialog is still open, and
        ' btnClose then ends the dialog.
        WhenShown(Of frmRepairRoute)(Sub(d)
                                         d.txtReqNo.Text = req
                                         d.btnRepair.PerformClick()
                                         result = d.txtResult.Text
                                         d.btnClose.PerformClick()
                                     End Sub)
        f.tsbRepairRoute.PerformClick()
        Return result
    End Function

    <Fact>
    Public Sub RepairRoutePutsTheRequisitionBackAtItsFirstOpenStep()
        Dim f = StartOnReqTab()
        ' The expected text names the step number and the queue, and the grid is checked for the
        ' new queue after the test's Refresh.
        Assert.Equal("Requisition 700107 put back at step 2 (Site Admin)", Repair(f, "700107"))
        f.tsbRefresh.PerformClick()
        Assert.Equal("Site Admin", CStr(Row(f, "700107").Cells(17).Value))
        DisposeMain(f)
    End Sub

    ''' <summary>Marks Purchasing absent until the date; the main window reloads after the dialog.</summary>
    Private Sub SetPurchasingAbsent(f As frmMain, ends As Date)
        Dim queues = ""
        WhenShown(Of frmSetAbsence)(Sub(d)
                                        queues = String.Join(",", d.grdData.Rows.Cast(Of DataGridViewRow)().Select(Function(x) CStr(x.Cells("Queue").Value)))
                                        Dim r = Choose(d.grdData, "Queue", "Purchasing").CurrentRow
                                        r.Cells("Absent").Value = True
                                        ' Ends is written as yyyy-MM-dd text, and the legend is
                                        ' expected to hold "Y" plus that same text, here for seven
                                        ' days ahead.
                                        r.Cells("Ends").Value = ends.ToString("yyyy-MM-dd")
                                        d.tsbSave.PerformClick()
                                    End Sub)
        f.tsbSetAbsence.PerformClick()
        Assert.Equal("Site Admin,Purchasing", queues)
        ' Single on the global _QueueLegend throws unless exactly one queue is named Purchasing
        ' after trimming.
        Dim q = _QueueLegend.Single(Function(x) x.Name.Trim = "Purchasing")
        Assert.Equal("Y" & ends.ToString("yyyy-MM-dd"), q.AbsentFlag & q.DateAbsentsEnds.Trim)
    End Sub

    <Fact>
    Public Sub AbsenceMakesRoutingPassOverTheQueue()
        Dim f = StartOnReqTab()
        ' The PO column shows "N" while Purchasing still follows Site Admin on the route of
        ' 700103.
        Assert.Equal("N", CStr(Row(f, "700103").Cells("PO").Value))
        SetPurchasingAbsent(f, Date.Today.AddDays(7))
        ' Purchasing, the step after Site Admin, is passed over: Site Admin is now the last step.
        Assert.Equal("Y", CStr(Row(f, "700103").Cells("PO").Value))
        DisposeMain(f)
    End Sub

    Private Sub Superuser(f As frmMain, queue As String)
        WhenShown(Of frmSuperuser)(Sub(d)
                                       Choose(d.grdData, "Queue", queue)
                                       d.tsbSelect.PerformClick()
                                   End Sub)
        f.mnuSuperuser.PerformClick()
    End Sub

    <Fact>
    Public Sub SuperuserWorksAnotherUsersQueue()
        Dim f = StartOnReqTab()
        Superuser(f, "Budget")
        ' The choice is kept in the global, the refresh flag is set, and 700106, in the Budget
        ' queue, appears in the list.
        Assert.Equal("Budget", strSuperuserQueue)
        Assert.True(booNeedToRefreshQueue)
        Assert.Equal("Budget", CStr(Row(f, "700106").Cells(17).Value))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub SuperuserChoiceOfAnOwnQueueClearsIt()
        Dim f = StartOnReqTab()
        Superuser(f, "Budget")
        Superuser(f, "Site Admin")
        ' Choosing one of the user's own queues clears the global and brings back the same five
        ' requisitions as the start-up list.
        Assert.Equal("", strSuperuserQueue)
        Assert.Equal({"700101", "700102", "700103", "700104", "700105"}, Reqs(f))
        DisposeMain(f)
    End Sub

End Class

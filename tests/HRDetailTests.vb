Imports System.IO
Imports System.Reflection
Imports MideNor
Imports TELTANORSystem

''' <summary>Refer, reroute, view, request data, show, approval notes, HR notes, attachments, inspect.</summary>
Public Class HRDetailTests

    ''' <summary>
    ''' Flattens the grid to one string: the formatted values of the visible cells, row by row, all
    ''' joined with "|" and no separate mark between rows. A row (1, HRCLERK, HR Clerk Review) gives
    ''' "1|HRCLERK|HR Clerk Review", and an empty cell leaves an empty segment, as in "||".
    ''' </summary>
    Private Function GridText(g As DataGridView) As String
        Return String.Join("|", g.Rows.Cast(Of DataGridViewRow)().SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)().Where(Function(c) c.Visible).Select(Function(c) CStr(c.FormattedValue))))
    End Function

    <Fact>
    Public Sub ReferMovesThroughTheSelectedRowsAndClosesAfterTheLast()
        Dim f = StartMain()
        ' Both ticked rows go into the refer dialog, and QueueSelectedHRWF on the main form names
        ' the request the dialog is on.
        Tick(f, "1002", "1006")
        Dim shown As New List(Of String)
        Dim dialog As frmReferHRWF = Nothing
        ' After each step the handler records the current request, plus "+" when the navigation
        ' item it checks is enabled. Expected: 1002 with one referral node; 1006 with Next off on
        ' the last row; 1002 again with Last on; 1006 after the first save with Previous off.
        WhenShown(Of frmReferHRWF)(Sub(r)
                                       dialog = r
                                       shown.Add(f.QueueSelectedHRWF & ":" & GridText(r.grdMain))
                                       r.tsbNext.PerformClick()
                                       shown.Add(f.QueueSelectedHRWF & If(r.mnuNext.Enabled, "+", ""))
                                       r.mnuFirst.PerformClick()
                                       shown.Add(f.QueueSelectedHRWF & If(r.tsbLast.Enabled, "+", ""))
                                       r.txtComments.Text = "Check the step."
                                       ' The first save refers 1002 and moves on to 1006; the
                                       ' second save, on the last row, closes the dialog, which
                                       ' the Visible check after the click confirms.
                                       r.tsbSave.PerformClick()
                                       shown.Add(f.QueueSelectedHRWF & If(r.tsbPrevious.Enabled, "+", ""))
                                       r.tsbSave.PerformClick()
                                   End Sub)
        f.tsbRefer.PerformClick()
        ' The handler has run by the time PerformClick returns, so the list is complete here.
        Assert.Equal({"1002:1|HRCLERK|HR Clerk Review", "1006", "1002+", "1006"}, shown)
        Assert.False(dialog.Visible)
        ' Both requests are referred to HRCLERK, the only node the dialog listed.
        Assert.Equal({"HRCLERK", "HRCLERK"}, {Cell(f, "QueueName", "1002"), Cell(f, "QueueName", "1006")})
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ReferRefusesMoreThanTenCommentLines()
        Dim f = StartMain()
        Tick(f, "1002")
        Dim message As Func(Of String) = Nothing, kept As String = Nothing
        WhenShown(Of frmReferHRWF)(Sub(r)
                                       r.txtComments.Text = "One line."
                                       ' The key press that holds the text as it was before the keystroke.
                                       GetType(TextBox).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(r.txtComments, {New KeyPressEventArgs(ChrW(13))})
                                       ' Set up after the key press and before the eleven-line
                                       ' text, so the message read later is the one that text
                                       ' raises.
                                       message = WhenMessageBox()
                                       ' Eleven lines, one over the ten the test's name gives; the
                                       ' text then falls back to "One line.", leaving 10 - 1 = 9
                                       ' lines remaining.
                                       r.txtComments.Text = String.Join(vbCrLf, Enumerable.Range(1, 11).Select(Function(i) "Line " & i))
                                       kept = r.txtComments.Text & "/" & r.lblLinesRemaining.Text
                                       ' Closed without saving, so 1002 is not referred.
                                       r.Close()
                                   End Sub)
        f.tsbRefer.PerformClick()
        Assert.Equal("You have exceeded the maximum available comment lines.", message())
        Assert.Equal("One line./9 lines remaining.", kept)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ReroutedRequestsMoveAndOneSentToAnotherUsersQueueLeavesTheList()
        Dim f = StartMain()
        Tick(f, "1001", "1003")
        ' Answers the reroute confirmation with OK, so each save goes ahead.
        Dim asked = WhenMessageBox(DialogResult.OK)
        WhenShown(Of frmReRouteHR)(Sub(r)
                                       ' Each save reroutes the current ticked request: 1001 goes
                                       ' to POSCTL, then 1003 goes to HRDIR.
                                       For Each target In {"POSCTL", "HRDIR"}
                                           ' Selects the row whose first cell is the target queue
                                           ' code; First throws if that queue is not listed,
                                           ' failing the test.
                                           r.grdMain.GoToRow(r.grdMain.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = target).Index)
                                           r.txtComments.Text = "To " & target
                                           r.tsbSave.PerformClick()
                                       Next
                                   End Sub)
        f.tsbReRoute.PerformClick()
        Assert.Equal("Do you wish to reroute this request?", asked())
        Assert.Equal("POSCTL", Cell(f, "QueueName", "1001"))
        ' 1003 leaves the list because its new queue is not one the user sees, while 1001 stays
        ' under POSCTL. Six rows less one leaves five.
        Assert.Null(Row(f, "1003"))
        Assert.Equal(5, f.grdHRWFQueueResults.RowCount)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ViewShowsTheRequestsFieldsAndApplicationData()
        Dim f = StartMain()
        ' View acts on the current row, moved here with no row ticked.
        f.grdHRWFQueueResults.GoToRow(Row(f, "1001").Index)
        Dim text As String = Nothing, rows As New List(Of Integer)
        ' Viewed twice: the second View lists the fields once, as the first.
        For i = 1 To 2
            WhenShown(Of frmQuickPeekGrid)(Sub(q)
                                               ' text keeps only the last view's grid, while rows
                                               ' keeps the count from each view for the comparison
                                               ' below.
                                               text = GridText(q.grdQuickPeek)
                                               rows.Add(q.grdQuickPeek.RowCount)
                                               q.Close()
                                           End Sub)
            f.tsbView.PerformClick()
        Next
        ' Each popup row is a field name followed by its value, so GridText puts the pair side by
        ' side, such as "MOYR|12.00".
        Assert.Contains("Description|New math teacher position", text)
        Assert.Contains("MOYR|12.00", text)
        Assert.Equal(rows(0), rows(1))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub RequestDataShowOpensThePopupWithTheRequestData()
        Dim f = StartMain()
        Dim text As String = Nothing
        WhenShown(Of frmQuickPeekGrid)(Sub(q)
                                           text = GridText(q.grdQuickPeek)
                                           q.Close()
                                       End Sub)
        ' Clicking the request-data cell of 1001 opens the popup. Its two rows, Site and FTE, give
        ' "Site|010 Lincoln Elementary|FTE|1.00", the same values the separate-columns mode shows
        ' for 1001.
        ClickCell(f, "ExtraDataYesNo", "1001")
        Assert.Equal("Site|010 Lincoln Elementary|FTE|1.00", text)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ShowListsTheRouteWithTheCurrentStepMarked()
        Dim f = StartMain()
        Tick(f, "1003")
        Dim text As String = Nothing
        WhenShown(Of frmShowHRWF)(Sub(s)
                                      text = GridText(s.grdData)
                                      s.Close()
                                  End Sub)
        ' Show takes the ticked request, 1003.
        f.tsbShow.PerformClick()
        ' Each route step is a row: sequence, queue, user, action, date, then a marker column.
        Assert.StartsWith("1|HRCLERK|John Smith|Approved|", text)
        Assert.Contains("|2|HRMGR|John Smith|Approved|", text)
        ' The current step has no action or date yet, so those cells are empty, and its marker is
        ' "<-- Now". Its user cell lists two users, separated by a comma.
        Assert.EndsWith("|3|POSCTL|JSMITH,HRONLY|||<-- Now", text)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub AppNotesShowTheRoutingHistoryComments()
        Dim f = StartMain()
        f.grdHRWFQueueResults.GoToRow(Row(f, "1003").Index)
        Dim text As String = Nothing, tall = False
        WhenShown(Of frmApprovalNotesHRWF)(Sub(n)
                                               text = GridText(n.grdData)
                                               ' The two-line comment's row is at least two lines high.
                                               tall = n.grdData.Rows(0).Height >= 2 * n.grdData.Rows(0).Cells(2).InheritedStyle.Font.Height
                                               n.Close()
                                           End Sub)
        ClickCell(f, "AppNotes", "1003")
        ' The whole grid is one row of three cells: only the HRMGR step has comments, and its two
        ' lines share one cell, joined by vbCrLf.
        Assert.Equal("John Smith|HRMGR|Funded from the library budget." & vbCrLf & "Create the position before approving.", text)
        Assert.True(tall)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub NotesFromTheContextMenuListTheRequestsNotes()
        Dim f = StartMain()
        f.grdHRWFQueueResults.GoToRow(Row(f, "1001").Index)
        Dim text As String = Nothing
        WhenShown(Of frmNotes)(Sub(n)
                                   ' The grid is found by name, with the search going into nested
                                   ' containers.
                                   text = GridText(CType(n.Controls.Find("grdNotes", True)(0), DataGridView))
                                   n.Close()
                               End Sub)
        ' The context-menu Notes item acts on the current row, 1001.
        f.cmnuNotes2HRWF.PerformClick()
        Assert.Contains("Interviews are scheduled for next week.", text)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ReqNotesSaysYesAfterANoteIsAdded()
        Dim f = StartMain()
        ' 1008 starts with no notes.
        Assert.Equal("No", Cell(f, "ReqNotes", "1008"))
        WhenShown(Of frmNotes)(Sub(n)
                                   n.Controls.Find("txtNote", True)(0).Text = "Checked with payroll."
                                   CType(n.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                   CType(n.Controls.Find("btnClose", True)(0), Button).PerformClick()
                               End Sub)
        ClickCell(f, "ReqNotes", "1008")
        ' The cell turns to "Yes" as soon as the dialog closes, without the Refresh that a note
        ' added through the web service needs.
        Assert.Equal("Yes", Cell(f, "ReqNotes", "1008"))
        DisposeMain(f)
    End Sub

    ''' <summary>The attachment opened from the list is looked up under the request's year (2026), as the list was, not the user's (26).</summary>
    <Fact>
    Public Sub AttachmentsAreListedAndOneOpens()
        Dim f = StartMain()
        Dim listed = Preview()
        ' Clicking the Attachments cell lists the request's attachments, each as its description,
        ' two spaces, then the file name in parentheses.
        ClickCell(f, "Attachments", "1001")
        Assert.Contains("Job description  (job-description-1001.txt)", listed()(1))
        f.grdHRWFQueueResults.GoToRow(Row(f, "1001").Index)
        ' The context menu is shown over the grid so that its attachments submenu can be clicked.
        f.ContextMenuHRWF.Show(f.grdHRWFQueueResults, New Drawing.Point(5, 5))
        f.cmnuAttachments2HRWF.DropDownItems(0).PerformClick()
        ' After the first submenu item is clicked, the submenu holds two items, and the second
        ' opens the attachment.
        Assert.Equal(2, f.cmnuAttachments2HRWF.DropDownItems.Count)
        Dim opened = Preview()
        f.cmnuAttachments2HRWF.DropDownItems(1).PerformClick()
        ' Closed before the form is disposed.
        f.ContextMenuHRWF.Close()
        Assert.StartsWith("Mathematics teacher, grades 6-8.", opened()(1))
        ' The opened attachment is written under the data folder's temp folder with its own file
        ' name.
        Assert.True(File.Exists(Path.Combine(DataFolder, "temp", "job-description-1001.txt")))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub InspectAsksTheHRRequisitionProgramForTheRequest()
        Dim f = StartMain()
        Tick(f, "1005")
        f.tsbInspect.PerformClick()
        ' The message is found among the open forms as a form holding a single control whose text
        ' names the request. District 01 and year 2026 match the path the routing-history calls
        ' use.
        Dim told = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(x) x.Controls.Count = 1 AndAlso x.Controls(0).Text.Contains("Request 1005 (district 01, year 2026)"))
        Assert.NotNull(told)
        told.Close()
        ' The request number appears between tabs in the requisition program's request file, which
        ' shows the request was passed to that program.
        Assert.Contains(vbTab & "1005" & vbTab, File.ReadAllText(Path.Combine(DataFolder, "HRRequisitionRequests.txt")))
        DisposeMain(f)
    End Sub

End Class

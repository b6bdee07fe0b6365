Imports System.IO
Imports System.Reflection
Imports MideNor
Imports TELTANORSystem

''' <summary>Inspect, PO quick view and its settings, show, requisition notes, approval notes, attachments.</summary>
Public Class ReqDetailTests

    ''' <summary>
    ''' Column 2 holds the requisition number. Making that cell current is how the
    ''' single-requisition actions below (quick view, notes, the attachment menu) pick their row.
    ''' </summary>
    Private Sub MakeCurrent(f As frmMain, req As String)
        f.grdQueueResults.CurrentCell = f.grdQueueResults.Item(2, Row(f, req).Index)
    End Sub

    Private Function GridText(g As DataGridView) As String
        ' Rows are joined by ";" and cells by "|", and CStr turns an empty Value into "". Two rows
        ' of two cells therefore read "a|b;c|d", and blank cells show as "||".
        Return String.Join(";", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))))
    End Function

    Private Function Find(Of T As Control)(f As Form, name As String) As T
        ' The search goes through nested controls and takes the first match. A missing name
        ' throws, which fails the test at once.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub InspectShowsTheSelectedRequisitionsOneAfterTheOther()
        Dim f = StartOnReqTab()
        Tick(f, "700101", "700104")
        Dim seen As New List(Of String)
        ' Both records come from one showing of the dialog: Next moves it to the second ticked
        ' requisition rather than opening another dialog.
        WhenShown(Of frmRQInspect)(Sub(d)
                                       seen.Add(String.Join("|", d.txtReqNumber.Text, d.txtVendor.Text, d.txtAmount.Text, d.txtSite.Text, d.txtPOType.Text, d.tsbNext.Enabled) & "/" & GridText(d.grdLines))
                                       d.tsbNext.PerformClick()
                                       seen.Add(String.Join("|", d.txtReqNumber.Text, d.txtCommodity.Text, d.tsbNext.Enabled, d.tsbPrevious.Enabled, d.txtAmount.ReadOnly, d.grdLines.ReadOnly))
                                       d.Close()
                                   End Sub)
        f.tsbInspect.PerformClick()
        ' The amount 600.00 is the sum of the line totals, 10 × 42.50 = 425.00 and 20 × 8.75 =
        ' 175.00. On the last requisition Next is off, and the amount and the lines are read-only.
        Assert.Equal({"700101|Office Depot|600.00|010|01|True/1|Copy paper, case|10|42.50|425.00|01-0000-4300-1110-010;2|Dry erase markers, box|20|8.75|175.00|01-0000-4300-1110-010",
                      "700104|TECH|False|True|True|True"}, seen)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub QuickViewLeavesOutTheSectionsTheSettingsTurnOff()
        Dim f = StartOnReqTab()
        MakeCurrent(f, "700101")
        WhenShown(Of frmPOQuickView)(Sub(d)
                                         d.chkHeaderInfoVendorPhone.Checked = False
                                         d.chkItemInfoItemAccount.Checked = False
                                         d.rbMessageNone.Checked = True
                                         d.btnOK.PerformClick()
                                     End Sub)
        f.mnuPOQuickViewSettings.PerformClick()
        ' Preview is armed before the click and read afterwards: element 0 is the caption and
        ' element 1 is the text.
        Dim shown = Preview()
        f.tsbPOQuickView.PerformClick()
        Dim text = shown()(1)
        Assert.Contains("Copy paper, case", text)
        Assert.Contains("Ship to: Lincoln Elementary", text)
        Assert.DoesNotContain("Vendor phone", text)
        Assert.DoesNotContain("Account: 01-0000-4300-1110-010", text)
        Assert.DoesNotContain("Deliver to the front office", text)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub QuickViewIsAlsoHtmlUnderTheLayoutSecurityOnly()
        For Each user In {"JSMITH", "KLEE"}
            Dim f = StartOnReqTab(user)
            Dim shown = Preview()
            f.mnuPOQuickView.PerformClick()
            Dim caption = shown()(0)
            If user = "KLEE" Then
                Assert.Equal("Print Preview", caption)
                Assert.Contains("700106", shown()(1))
            Else
                ' For the user who gets HTML, the caption carries the file path after the first "
                ' - ", so the text is read from that file.
                Dim html = File.ReadAllText(caption.Substring(caption.IndexOf(" - ") + 3))
                Assert.StartsWith("<!DOCTYPE html>", html)
                Assert.Contains("<pre Class = ""header"">" & Environment.NewLine & "700101", html)
            End If
            DisposeMain(f)
        Next
    End Sub

    <Fact>
    Public Sub QuickViewWithNothingFoundSaysSo()
        Dim f = StartOnReqTab("KLEE")
        Dim shown = Preview()
        f.tsbPOQuickView.PerformClick()
        Assert.NotNull(shown())
        f.btnSelect.PerformClick()
        ' The approval prompt is answered OK, so selecting all and approving empties this user's
        ' queue and leaves the second quick view with nothing to print.
        WhenMessageBox(DialogResult.OK)
        f.tsbApprove.PerformClick()
        Assert.Equal(0, f.grdQueueResults.RowCount)
        Dim said = WhenMessageBox()
        f.tsbPOQuickView.PerformClick()
        Assert.Equal("There was no data found to print.", said())
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ShowListsTheRouteWithTheCurrentStepMarked()
        Dim f = StartOnReqTab()
        Tick(f, "700101")
        Dim route = ""
        WhenShown(Of frmShow)(Sub(d)
                                  route = GridText(d.grdData)
                                  d.Close()
                              End Sub)
        f.tsbShow.PerformClick()
        ' The approval date is counted back six days from today, in the grid's yyyy-MM-dd form.
        ' Steps not yet acted on have blank action and date cells.
        Dim added = Date.Today.AddDays(-6).ToString("yyyy-MM-dd")
        Assert.Equal($"1|Implied User|MJONES|Approved|{added}|;2|Site Admin|JSMITH|||<< Current;3|Budget|KLEE|||;4|Purchasing|JSMITH|||", route)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub NoteAddedInUpdateModeIsStoredAndSetsTheNoteFlag()
        Dim f = StartOnReqTab()
        ' Column 12 shows the note flag, and FormattedValue gives its displayed Yes or No.
        Assert.Equal("No", CStr(f.grdQueueResults.Item(12, Row(f, "700102").Index).FormattedValue))
        WhenShown(Of frmNotes)(Sub(d)
                                   Find(Of TextBox)(d, "txtNote").Text = "Quote renewed."
                                   Find(Of Button)(d, "btnSave").PerformClick()
                                   ' Column 3 of the first note row holds the text just saved.
                                   Assert.Equal("Quote renewed.", CStr(Find(Of DataGridView)(d, "grdNotes").Item(3, 0).Value))
                                   d.Close()
                               End Sub)
        ' Clicking the RQ cell opens the notes in update mode, and the test refreshes the queue
        ' before checking the flag.
        ClickCell(f, "RQ", "700102")
        f.tsbRefresh.PerformClick()
        Assert.Equal("Yes", CStr(f.grdQueueResults.Item(12, Row(f, "700102").Index).FormattedValue))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub NotesAreViewOnlyInViewOnlyNoteMode()
        Dim f = StartOnReqTab("KLEE")
        MakeCurrent(f, "700107")
        Dim state = ""
        WhenShown(Of frmNotes)(Sub(d)
                                   state = d.Text & "|" & Find(Of TextBox)(d, "txtNote").ReadOnly & "|" & Find(Of Button)(d, "btnSave").Enabled
                                   d.Close()
                               End Sub)
        f.cmnuNotes2.PerformClick()
        ' The caption names the requisition, the note box is read-only and Save is off.
        Assert.Equal("Notes - RQ 700107|True|False", state)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub AppNotesShowTheRoutingComments()
        Dim f = StartOnReqTab()
        Dim notes = ""
        WhenShown(Of frmApprovalNotes)(Sub(d)
                                           notes = GridText(d.grdData)
                                           d.Close()
                                       End Sub)
        ClickCell(f, "NT", "700102")
        Dim referred = Date.Today.AddDays(-3).ToString("yyyy-MM-dd")
        ' The two-line routing comment comes back as one cell with a line break inside it, dated
        ' three days before today.
        Assert.Equal($"{referred}|KLEE|Referred|The quote has expired.{vbNewLine}Attach a new quote and add the account.", notes)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ATListsTheAttachments()
        Dim f = StartOnReqTab()
        Dim files = ""
        WhenShown(Of frmViewFilesQuick)(Sub(d)
                                            files = GridText(Find(Of DataGridView)(d, "grdFiles"))
                                            d.Close()
                                        End Sub)
        ClickCell(f, "AT", "700101")
        Assert.Equal("REQ|Vendor quote|quote-700101.txt", files)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub AttachmentChosenFromTheContextMenuListOpens()
        Dim f = StartOnReqTab()
        MakeCurrent(f, "700104")
        ' The menu is opened on the grid before its submenu is used, and Refresh List (item 0) is
        ' clicked before the items are read.
        f.ContextMenu2.Show(f.grdQueueResults, New Drawing.Point(100, 60))
        f.cmnuAttachments2.DropDownItems(0).PerformClick()
        Dim items = f.cmnuAttachments2.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray()
        Assert.Equal({"Refresh List", "REQ - Grant award letter", "REQ - *Traditional*"}, items)
        Dim shown = Preview()
        ' Item 2 is the "*Traditional*" entry. Opening it previews the requisition's own text,
        ' here 36 units at 1,895.00 each.
        f.cmnuAttachments2.DropDownItems(2).PerformClick()
        Assert.Equal("Requisition 700104: 3 charging carts, 36 units, 1,895.00 each.", shown()(1))
        f.ContextMenu2.Close()
        DisposeMain(f)
    End Sub

End Class

Imports System.IO
Imports System.Drawing
Imports MideNor
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase

''' <summary>Start, refresh, grid output, print screen, settings, about/status/exit.</summary>
Public Class StartTests

    Private Function TabNames(f As frmMain) As String()
        ' The names come in the tab control's own order, so the assertions check which tabs exist
        ' and in what order; with no tab pages the array is empty.
        Return f.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Name).ToArray()
    End Function

    ''' <summary>The column's values in ascending order.</summary>
    Private Function Column(grid As DataGridView, name As String) As String()
        ' The values are sorted as strings, so the assertions do not depend on how the grid sorts
        ' its rows; numbers of the same length still come out in numeric order.
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(name).Value)).OrderBy(Function(v) v).ToArray()
    End Function

    ''' <summary>Cancels the close in a FormClosing handler that runs after frmMain's own (which saves the settings).</summary>
    Private Function CancelClose(f As frmMain) As Func(Of Boolean)
        Dim began = False
        ' The flag lives in the closure, and the returned function reads it later. Setting Cancel
        ' keeps the form open, so FormClosed and its End never run.
        AddHandler f.FormClosing, Sub(s, e)
                                      began = True
                                      e.Cancel = True
                                  End Sub
        Return Function() began
    End Function

    ''' <summary>Exit up to the end of frmMain's FormClosing, then what FormClosed does before End; the window is put away.</summary>
    Private Sub ExitTheProgram(f As frmMain)
        Dim began = CancelClose(f)
        ' The click starts the close, and the handler from CancelClose cancels it after frmMain's
        ' own handler has saved the settings.
        f.tsmExit.PerformClick()
        Assert.True(began())
        ' FormClosed never runs because the close was cancelled, so this step is called directly
        ' before the window is disposed.
        TELTANORClass.TELTANORCloseQCC()
        DisposeMain(f)
    End Sub

    ''' <summary>Sends one request over a socket of its own, as another client would, and waits for the end of the reply.</summary>
    Private Sub SendToServer(cmd As String, opt As String, data As String)
        Dim cb As New MySocketCallBack, status = ""
        ' The callback only records the status from each reply header; WaitFor below keeps pumping
        ' window messages so the reply can be handled.
        AddHandler cb.NotifyProcessCommand, Sub(s As Object, ByRef mh As TELTANORSocketProxy.MessageHeaderNET, info As String, st As TELTANORSocketProxy.ServerRequestStatus)
                                                status = mh.strStatus
                                            End Sub
        Dim task As New ServerTaskInfo("GLD", "GLPXCM", "GENERAL")
        Call New TELTANORSocketProxy(TELTANORClass.ServerHost, TELTANORClass.Port, cb).SendCommand(task, New ServerCommandInfo(task, cmd, opt, "00", "N", data))
        ' WaitFor throws a TimeoutException after 20 seconds if this status never arrives.
        WaitFor(Function() status = "03", "the server's reply")
    End Sub

    <Fact>
    Public Sub StartShowsBothQueuesForAUserWithFullAccess()
        ' SignIn is used instead of StartMain so the wait form can be shown first; the test then
        ' checks that frmMain's start hides it.
        SignIn("JSMITH")
        Dim wait = MideNor.My.MyProject.Forms.frmWait
        wait.Show()
        Dim f As New frmMain
        f.Show()
        WaitFor(Function() Not f.bgrMasterFiles.IsBusy, "the background worker")
        Assert.False(wait.Visible)
        Assert.Equal({"TabHRQueue", "TabReqQueue"}, TabNames(f))
        ' JSMITH sees requests 1002 and 1006, which the HR-only user does not, and the HR-only
        ' user sees 1007, which JSMITH does not.
        Assert.Equal({"1001", "1002", "1003", "1005", "1006", "1008"}, Column(f.grdHRWFQueueResults, "ReqNo"))
        Assert.Equal({"700101", "700102", "700103", "700104", "700105"}, Column(f.grdQueueResults, "Req#"))
        Assert.Equal("MideNor - 01 - MideNor Unified School District", f.Text)
        Assert.NotNull(f.Icon)
        Assert.NotNull(f.tsbRefresh.Image)
        Dim strip = f.Controls("ssTELTANORStatus")
        ' The strip's bottom edge lies on the bottom of the client area, so it is docked at the
        ' foot of the window and not hidden under another control.
        Assert.True(strip.Visible AndAlso strip.Height >= 20 AndAlso strip.Bottom = f.ClientSize.Height)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub StartShowsOnlyTheHRQueueForAnHROnlyUser()
        Dim f = StartMain("HRONLY")
        Assert.Equal({"TabHRQueue"}, TabNames(f))
        Assert.Equal({"1001", "1003", "1005", "1007", "1008"}, Column(f.grdHRWFQueueResults, "ReqNo"))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub StartShowsTheRequisitionQueueAndItsMenusForARequisitionOnlyUser()
        Dim f = StartMain("RQONLY")
        Assert.Equal({"TabReqQueue"}, TabNames(f))
        Assert.True(f.grdQueueResults.Visible)
        Assert.Equal({"700109", "700110"}, Column(f.grdQueueResults, "Req#"))
        ' All five requisition menus must be enabled for a user with requisition access only.
        Assert.True(f.mnuApprovedPOs.Enabled AndAlso f.mnuAssnPO.Enabled AndAlso f.mnuSetAbsence.Enabled AndAlso f.mnuPOQuickView.Enabled AndAlso f.mnuSuperuser.Enabled)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub StartRefusesAUserWithoutAccess()
        SignIn("NOACCESS")
        Dim f As New frmMain
        ' Registered before Show, where Load runs: it stops the close whose FormClosed would End the run.
        Dim began = CancelClose(f)
        ' The answer is set up before Show because the message box opens during Load; it is
        ' answered by a timer that also runs inside the modal dialog's loop.
        Dim message = WhenMessageBox()
        f.Show()
        ' Pump lets Load, the message box and the cancelled close run to their end before the
        ' assertions.
        Pump()
        Assert.Equal("You do not have security access to this application.", message())
        Assert.True(began())
        Assert.Empty(TabNames(f))
        ' Load goes no further: no grid is laid out.
        Assert.Equal(0, f.grdHRWFQueueResults.ColumnCount)
        ' FormClosed was stopped, so this step is done here, as in ExitTheProgram.
        TELTANORClass.TELTANORCloseQCC()
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub RefreshReloadsTheQueueOfEachTab()
        Dim f = StartMain()
        ' Another client approves HR request 1008 and reroutes requisition 700103: both leave JSMITH's queues.
        Dim result As HrrqRoutingActionResultDto = Nothing, err = ""
        ' If the Web API call fails, its error text becomes the assertion message.
        Assert.True(New WebApiSyncCalls(Of HrrqRoutingActionResultDto)().UpDateSingleRecord("/HrrqAppRoute/01/2026", result, err,
            New HrrqApprovalActionDto With {.RequestId = "1008", .EmployeeId = "JSMITH", .CompleteRouteFlag = "N"}), err)
        ' SendToServer waits for the end of the reply, so both changes are on the server before
        ' either refresh.
        SendToServer("03", "05", "012670010301000001" & "Budget".PadRight(12) & Space(500))
        ' The grid still shows 1008, so any change after the refresh comes from the refresh and
        ' not from the earlier load.
        Assert.Contains("1008", Column(f.grdHRWFQueueResults, "ReqNo"))
        f.TabControl1.SelectedTab = f.TabHRQueue
        f.tsbRefresh.PerformClick()
        WaitFor(Function() Not f.bgrMasterFiles.IsBusy, "the background worker")
        Assert.Equal({"1001", "1002", "1003", "1005", "1006"}, Column(f.grdHRWFQueueResults, "ReqNo"))
        f.TabControl1.SelectedTab = f.TabReqQueue
        ' The menu refresh is checked with no wait for the background worker, so it must reload
        ' the requisition grid before the click returns.
        f.mnuRefresh.PerformClick()
        Assert.Equal({"700101", "700102", "700104", "700105"}, Column(f.grdQueueResults, "Req#"))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub GridOutputWritesTheRowsOfTheCurrentTab()
        Dim f = StartMain()
        ' Single fails when there is no file or more than one, so each export must write exactly
        ' one file per grid in this fresh folder.
        Dim temp = Path.Combine(DataFolder, "temp")
        f.TabControl1.SelectedTab = f.TabHRQueue
        ' 1002 ticked; 1005 ticked by a click on its box, which leaves the edit pending in the current cell.
        Tick(f, "1002")
        Dim g = f.grdHRWFQueueResults
        ' This opens an edit on the select box and marks the cell dirty without committing it, so
        ' the export must take in the pending edit.
        g.CurrentCell = g.Item(0, Row(f, "1005").Index)
        g.BeginEdit(False)
        CType(g.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = True
        g.NotifyCurrentCellDirty(True)
        f.tsbGridOutput.PerformClick()
        Dim hr = File.ReadAllLines(Directory.GetFiles(temp, "grdHRWFQueueResults_*.csv").Single())
        ' The file has one line more than the six HR rows, and its last line holds the last
        ' request's description.
        Assert.Equal(7, hr.Length)
        ' Ticked lines start with "True"; the third comma-separated field, with its quotes
        ' trimmed, is the request number.
        Assert.Equal({"1002", "1005"}, hr.Where(Function(l) l.StartsWith("""True""")).Select(Function(l) l.Split(","c)(2).Trim(""""c)))
        Assert.Contains("""Longevity increase""", hr(6))
        f.TabControl1.SelectedTab = f.TabReqQueue
        f.tsmGridOutput.PerformClick()
        Dim req = File.ReadAllLines(Directory.GetFiles(temp, "grdQueueResults_*.csv").Single())
        ' The file has one line more than the five requisitions.
        Assert.Equal(6, req.Length)
        Assert.Contains("""Canon Financial Services""", req(5))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub PrintScreenWritesTheFormAsAnImage()
        Dim f = StartMain()
        f.tsbPrintScreen.PerformClick()
        ' Using releases the bitmap's hold on the file once the checks are done.
        Using img As New Bitmap(Directory.GetFiles(Path.Combine(DataFolder, "temp"), "frmMain_*.png").Single())
            ' The image is the size of the client area only, not the whole window with its border.
            Assert.Equal(f.ClientSize, img.Size)
            ' The HR queue's title bar is in the image, in its own colour.
            Dim p = f.PointToClient(f.Label1.PointToScreen(New Point(3, 3)))
            Assert.Equal(f.Label1.BackColor.ToArgb(), img.GetPixel(p.X, p.Y).ToArgb())
        End Using
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub SettingsComeBackAtTheNextStartUntilClearSettingsIsConfirmed()
        Dim f = StartMain()
        f.Size = New Size(1150, 760)
        f.grdHRWFQueueResults.Columns("ReqDesc").Width = 321
        f.grdQueueResults.Columns("Vendor").Width = 123
        ' These are the shared settings that frmMain saves on close, so they are changed directly
        ' and not through the form.
        _strHRQueueDataDisplay = "X"
        _HRQueueDateRanges(2) = New HRQueueDateRange With {.RangeEnabled = True, .RangeFrom = "5", .RangeTo = "10", .RangeDesc = "Week 2"}
        _POQuickViewInfo.ItemInfoItemAccount = False
        ' Clear Settings answered Yes, then No: the No undoes the Yes.
        WhenMessageBox(DialogResult.Yes)
        f.tsmClearSettings.PerformClick()
        WhenMessageBox(DialogResult.No)
        f.tsmClearSettings.PerformClick()
        ' The close saves the settings, and the cancel keeps the process running.
        ExitTheProgram(f)
        ' Passing the same folder makes the next start read the settings saved before, with a new
        ' server and a new sign-in.
        f = StartMain("JSMITH", DataFolder)
        Assert.Equal(New Size(1150, 760), f.Size)
        Assert.Equal(321, f.grdHRWFQueueResults.Columns("ReqDesc").Width)
        Assert.Equal(123, f.grdQueueResults.Columns("Vendor").Width)
        ' The display value "X" comes back as the mode "Show in One Column".
        Assert.Equal("Show in One Column", f.qcmbMode.Text)
        Assert.Contains("Week 2", CType(f.qcmbAge.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Desc"))))
        Assert.False(_POQuickViewInfo.ItemInfoItemAccount)
        WhenMessageBox(DialogResult.Yes)
        f.tsmClearSettings.PerformClick()
        ExitTheProgram(f)
        f = StartMain("JSMITH", DataFolder)
        ' After a confirmed Clear Settings the defaults come back: 1058×685, a column width of 210
        ' and "Show in Popup".
        Assert.Equal(New Size(1058, 685), f.Size)
        Assert.Equal(210, f.grdHRWFQueueResults.Columns("ReqDesc").Width)
        Assert.Equal("Show in Popup", f.qcmbMode.Text)
        Assert.False(_HRQueueDateRanges(2).RangeEnabled)
        Assert.True(_POQuickViewInfo.ItemInfoItemAccount)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub AboutAndStatusOpenAndExitBeginsTheClose()
        Dim f = StartMain()
        Dim about = ""
        ' The handler is set up before the click in case About opens as a modal dialog; the about
        ' text is taken from the form's first control.
        WhenShown(Of Form)(Sub(a)
                               about = a.Controls(0).Text
                               a.Close()
                           End Sub, Function(a) a.Name = "frmAbout")
        f.tsmAbout.PerformClick()
        Assert.StartsWith("MideNor" & vbCrLf & "Version ", about)
        f.tsmShowStatus.PerformClick()
        ' The status form is looked up after the click returns, so it stays open as a modeless
        ' form and the test closes it itself.
        Dim status = Application.OpenForms.OfType(Of Form)().Single(Function(s) s.Text.EndsWith("Client-Server Status"))
        Assert.Contains("User: JSMITH", status.Controls(0).Text)
        status.Close()
        ExitTheProgram(f)
    End Sub

End Class

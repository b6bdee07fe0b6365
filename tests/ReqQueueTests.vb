Imports System.Reflection
Imports MideNor

''' <summary>The requisition queue, its approvals and PO assignment.</summary>
Public Class ReqQueueTests
    Implements IDisposable

    ''' <summary>
    ''' Answer matches message boxes by the start of their text, so this must equal the beginning of
    ''' the approval prompt exactly.
    ''' </summary>
    Private Const Warning As String = "Approvals made from the queue go straight to purchasing. Continue?"

    ''' <summary>Globals of the program: no test leaves them to the next.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit builds a new instance for each test and disposes it afterwards, so each test
        ' starts with these three globals cleared.
        strSuperuserQueue = ""
        _ApprovedPOs = Nothing
        _SetPONumber = ""
    End Sub

    Private Function Reqs(f As frmMain, Optional col As Integer = 2) As String()
        ' Column 2 is the requisition number, 17 the queue name and 18 the note. Convert.ToString
        ' turns Nothing or DBNull into "", which gives the blank notes the tests expect.
        Return f.grdQueueResults.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(col).Value)).ToArray()
    End Function

    Private Function Ticked(f As frmMain) As String()
        ' CBool of an empty tick cell is False, so unticked rows are left out.
        Return f.grdQueueResults.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CBool(r.Cells(0).Value)).Select(Function(r) CStr(r.Cells(2).Value)).ToArray()
    End Function

    Private Function POs() As String()
        ' If falls back to an empty array when the list is Nothing, as it is after Dispose. Each
        ' entry reads "PO requisition", for example "260101 700104".
        Return If(_ApprovedPOs, {}).Select(Function(p) p.PONum & " " & p.ReqNum).ToArray()
    End Function

    ''' <summary>The comments recorded in the requisition's history (socket 03/11).</summary>
    Private Function History(key As String) As String
        Dim notes As List(Of String) = Nothing, err = ""
        ' The test fails here if the socket request reports failure. The notes come back through
        ' the ByRef list and are joined with "|" so that Contains can search them all.
        Assert.True(SendSocketRequest("03", "11", key, notes, err, 90))
        Return String.Join("|", notes)
    End Function

    ''' <summary>Answers the message box that begins with the text; tells whether it came.</summary>
    Private Function Answer(text As String, Optional result As DialogResult = DialogResult.OK) As Func(Of Boolean)
        ' Forms without a private msgbox_text field give Nothing through ?. and then "" through
        ' If, so only message boxes whose text starts with the given text are answered.
        Dim box = Function(w As Form) CStr(w.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(w))
        Return WhenShown(Of Form)(Sub(w)
                                      ' Setting DialogResult before Close hands the chosen button
                                      ' back to the code that showed the box.
                                      w.DialogResult = result
                                      w.Close()
                                  End Sub, Function(w) If(box(w), "").StartsWith(text))
    End Function

    ''' <summary>A routing superuser works another queue (frmSuperuser), then the queue reloads.</summary>
    Private Sub WorkQueue(f As frmMain, queue As String)
        WhenShown(Of frmSuperuser)(Sub(d)
                                       ' Single throws unless exactly one row names the queue in
                                       ' column 1.
                                       d.grdData.CurrentCell = d.grdData.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = queue).Cells(1)
                                       d.tsbSelect.PerformClick()
                                   End Sub)
        f.mnuSuperuser.PerformClick()
    End Sub

    <Fact>
    Public Sub ListShowsTheQueueNamesTheFlagsAndTheMustChangeNote()
        Dim f = StartOnReqTab()
        Assert.Equal({"700101", "700102", "700103", "700104", "700105"}, Reqs(f))
        Assert.Equal({"Site Admin", "Site Admin", "Site Admin", "Purchasing", "Purchasing"}, Reqs(f, 17))
        ' Columns 11 to 13 are Yes/No flags: 700101 has all three set, and 700105 only the middle
        ' one.
        Assert.Equal({"Yes", "Yes", "Yes"}, {11, 12, 13}.Select(Function(c) CStr(Row(f, "700101").Cells(c).Value)))
        Assert.Equal({"No", "Yes", "No"}, {11, 12, 13}.Select(Function(c) CStr(Row(f, "700105").Cells(c).Value)))
        Assert.Equal({"", "Must change or approve with note.", "", "", ""}, Reqs(f, 18))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub SelectAllTicksEveryRowAndClearAllNone()
        Dim f = StartOnReqTab()
        f.btnSelect.PerformClick()
        ' Ticked returns rows in grid order, so being equal to Reqs means every row was ticked.
        Assert.Equal(Reqs(f), Ticked(f))
        f.btnClear.PerformClick()
        Assert.Empty(Ticked(f))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ApproveAsksTheWarningThenMovesTheRequisitionOn()
        Dim f = StartOnReqTab()
        Tick(f, "700101")
        Dim asked = Answer(Warning)
        f.tsbApprove.PerformClick()
        Assert.True(asked())
        Assert.Equal({"700102", "700103", "700104", "700105"}, Reqs(f))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ApproveWithNoteSendsEachSelectedRowsNoteInTurn()
        Dim f = StartOnReqTab()
        Tick(f, "700101", "700103")
        ' The returned check is not needed here; Answer is called only to answer the prompt.
        Answer(Warning)
        Dim seen As New List(Of String)
        WhenShown(Of frmReqNotes)(Sub(d)
                                      ' Both notes are entered in one showing. Each Approve sends
                                      ' the current row's note and moves the dialog to the next
                                      ' row, and after the second the dialog closes itself.
                                      For Each note In {"Prices checked.", "Books for the library."}
                                          seen.Add(d.lblRequest.Text)
                                          d.txtComments.Text = note
                                          d.btnApprove.PerformClick()
                                      Next
                                      seen.Add(If(d.Visible, "open", "closed"))
                                  End Sub)
        f.tsbApproveWithNote.PerformClick()
        Assert.Equal({"Requisition: 700101  Office Depot", "Requisition: 700103  Follett School Solutions", "closed"}, seen)
        Assert.True(_booRereadQueue)
        Assert.Equal({"700102", "700103", "700104", "700105"}, Reqs(f))
        ' 700103 stays listed but now sits in Purchasing, while 700101 leaves the list.
        Assert.Equal("Purchasing", Row(f, "700103").Cells(17).Value)
        Assert.Contains("Prices checked.", History("012670010101000001"))
        Assert.Contains("Books for the library.", History("012670010301000001"))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub AssignPOInlineAssignsTheNextPONumber()
        Dim f = StartOnReqTab()
        Tick(f, "700104")
        Answer(Warning)
        f.tsbAssnPO.PerformClick()
        ' 260101 is the next PO number, and the approval test further down expects the same number
        ' to be given automatically.
        Assert.Equal({"260101 700104"}, POs())
        Assert.DoesNotContain("700104", Reqs(f))
        DisposeMain(f)
    End Sub

    ''' <summary>The ticked rows with PO flag P are approved first, each asking for its PO number; the others get theirs in the dialog.</summary>
    <Fact>
    Public Sub AssignPOApprovesEachTickedPRowThenAssignsTheOthersInTheDialog()
        Dim f = StartOnReqTab()
        frmMain._UsersecRQRQMG.CommentsControlFlag = ""
        Tick(f, "700104", "700105")
        Answer(Warning)
        Dim asked = ""
        WhenShown(Of frmPONumber)(Sub(d)
                                      ' QueueSelectedReq is read while the PO number dialog is
                                      ' open, which shows which row the dialog asks about.
                                      asked = f.QueueSelectedReq
                                      d.txtPONumber.Text = "260555"
                                      d.btnOK.PerformClick()
                                  End Sub)
        WhenShown(Of frmAssignPONote)(Sub(d)
                                          d.txtComments.Text = "Carts for the library."
                                          d.tsbSave.PerformClick()
                                          ' A row left in the dialog is not waited for.
                                          If d.Visible Then d.Close()
                                      End Sub)
        f.tsbAssnPO.PerformClick()
        Assert.Equal("700105", asked)
        ' 700105 is approved first with the typed 260555, then 700104 gets the next automatic
        ' number, 260101, in the note dialog. That sets the order of the list.
        Assert.Equal({"260555 700105", "260101 700104"}, POs())
        Assert.Equal({"700101", "700102", "700103"}, Reqs(f))
        Assert.Contains("Carts for the library.", History("012670010401000001"))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ApprovedPOsListsThePOGivenAutomaticallyAtTheEndOfTheRoute()
        Dim f = StartOnReqTab()
        Tick(f, "700104")
        Answer(Warning)
        f.tsbApprove.PerformClick()
        Dim rows As String() = Nothing, locked = False
        WhenShown(Of frmApprovedPOs)(Sub(d)
                                         ' Left keeps the first ten characters of the date cell,
                                         ' enough for MM/dd/yyyy, and drops anything after it.
                                         rows = d.grdData.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells(0).Value, r.Cells(1).Value, Left(CStr(r.Cells(2).Value), 10))).ToArray()
                                         locked = d.grdData.ReadOnly
                                         d.Close()
                                     End Sub)
        f.mnuApprovedPOs.PerformClick()
        Assert.Equal({"260101 700104 " & Date.Today.ToString("MM/dd/yyyy")}, rows)
        Assert.True(locked)
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub ApprovalWithoutAnAutomaticPOAsksForTheNumber()
        Dim f = StartOnReqTab()
        Tick(f, "700105")
        Answer(Warning)
        ' Two handlers are armed at once and told apart by their text. The five-digit 12345 is
        ' refused while the dialog stays open, so the second OK in the same handler submits
        ' 260555.
        Dim refused = Answer("The PO number must be six digits.")
        WhenShown(Of frmPONumber)(Sub(d)
                                      d.txtPONumber.Text = "12345"
                                      d.btnOK.PerformClick()
                                      d.txtPONumber.Text = "260555"
                                      d.btnOK.PerformClick()
                                  End Sub)
        f.tsbApprove.PerformClick()
        Assert.True(refused())
        Assert.Equal("260555", _SetPONumber)
        Assert.Equal({"260555 700105"}, POs())
        Assert.DoesNotContain("700105", Reqs(f))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub CancelInThePONumberDialogApprovesNothing()
        Dim f = StartOnReqTab()
        Tick(f, "700105")
        Answer(Warning)
        ' Cancel here stops the whole approval, not only the number: nothing is added, and the row
        ' survives a Refresh.
        Dim asked = WhenShown(Of frmPONumber)(Sub(d) d.btnCancel.PerformClick())
        f.tsbApprove.PerformClick()
        Assert.True(asked())
        Assert.Equal("", _SetPONumber)
        Assert.False(_booPONumEntered)
        Assert.Empty(POs())
        Assert.Equal({"700105"}, Ticked(f))
        f.tsbRefresh.PerformClick()
        Assert.Contains("700105", Reqs(f))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub WithoutAccountsIsRefusedUnlessTheImpliedUserQueueLeadsTheLegend()
        Dim f = StartOnReqTab()
        ' With MustChangeOnRefer off, 700102 needs only the warning answered in the Implied User
        ' queue. The next test leaves the setting alone and meets a three-button prompt for the
        ' same row.
        frmMain._UsersecRQRQMG.MustChangeOnRefer = False
        Tick(f, "700102")
        Answer(Warning)
        Dim refused = Answer("You cannot approve a requisition without acconts.")
        f.tsbApprove.PerformClick()
        Assert.True(refused())
        WorkQueue(f, "Implied User")
        ' Working the Implied User queue adds 700108 to the list.
        Assert.Equal({"700101", "700102", "700103", "700104", "700105", "700108"}, Reqs(f))
        Tick(f, "700102")
        Answer(Warning)
        f.tsbApprove.PerformClick()
        Assert.Equal({"700101", "700103", "700104", "700105", "700108"}, Reqs(f))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub MustChangePromptCancelsOrOpensTheInspectionOrApprovesWithANote()
        Dim f = StartOnReqTab()
        WorkQueue(f, "Implied User")
        ' Each attempt re-ticks 700102, answers the warning and presses one button of the custom
        ' prompt. Button3 leaves the row ticked, Button1 opens the inspection and unticks the row,
        ' and Button2 approves through the note dialog.
        Dim approve = Sub(button As String)
                          Tick(f, "700102")
                          Answer(Warning)
                          WhenShown(Of QSSNETControls.frmCustomMessage)(Sub(m) CType(m.Controls(button), Button).PerformClick())
                          f.tsbApprove.PerformClick()
                      End Sub
        approve("btnButton3")
        Assert.Equal({"700102"}, Ticked(f))
        Dim inspected = ""
        WhenShown(Of frmRQInspect)(Sub(d)
                                       inspected = d.txtReqNumber.Text
                                       d.Close()
                                   End Sub, Function(d) d.txtReqNumber.Text <> "")
        approve("btnButton1")
        Assert.Equal("700102", inspected)
        Assert.Empty(Ticked(f))
        Assert.Contains("700102", Reqs(f))
        WhenShown(Of frmReqNotes)(Sub(d)
                                      d.txtComments.Text = "New quote attached."
                                      d.btnApprove.PerformClick()
                                  End Sub)
        approve("btnButton2")
        Assert.DoesNotContain("700102", Reqs(f))
        Assert.Contains("New quote attached.", History("012670010201000001"))
        DisposeMain(f)
    End Sub

    <Fact>
    Public Sub CancellingTheWarningSendsNoApproval()
        Dim f = StartOnReqTab()
        Tick(f, "700101")
        Dim asked = Answer(Warning, DialogResult.Cancel)
        f.tsbApprove.PerformClick()
        Assert.True(asked())
        ' A cancelled warning sends nothing: the tick stays, and the row is still there after
        ' Refresh.
        Assert.Equal({"700101"}, Ticked(f))
        f.tsbRefresh.PerformClick()
        Assert.Contains("700101", Reqs(f))
        DisposeMain(f)
    End Sub

End Class

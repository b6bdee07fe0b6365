Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay

''' <summary>
''' Reroutes the HR request selected in the owning frmMain to any HR queue of the district, with
''' comments, then moves on through the selected rows. Owner must be a frmMain.
''' </summary>
Public Class frmReRouteHR

    Private ReadOnly Property Main As frmMain
        Get
            Return CType(Owner, frmMain)
        End Get
    End Property

    ''' <summary>
    ''' Saves the window and the grid layout under the key "frmReRouteHRGrid", the same key
    ''' FormatMainGrid loads. Column changes the user makes therefore come back the next time the
    ''' form opens.
    ''' </summary>
    Private Sub frmReRouteHR_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveCustomSettings.SaveFormSettings(Me, "")
        SaveCustomSettings.SaveGridSettings(grdMain, True, True, True, "frmReRouteHRGrid")
    End Sub

    ''' <summary>
    ''' The grid columns are created before GetQueues fills them. ShowRequest runs last and reads
    ''' the row frmMain has selected when the form opens.
    ''' </summary>
    Private Sub frmReRouteHR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        SaveCustomSettings.LoadFormSettings(Me, 436, 530, "")
        FormatMainGrid()
        GetQueues()
        ShowRequest()
    End Sub

    ''' <summary>
    ''' The two columns are added before LoadGridSettings runs, so any saved widths or order have
    ''' columns to apply to.
    ''' </summary>
    Private Sub FormatMainGrid()
        With grdMain
            .RowHeadersWidth = 25
            .Columns.Add("Queue ID", "Queue ID")
            .Columns("Queue ID").Width = 100
            .Columns("Queue ID").ReadOnly = True
            .Columns.Add("Queue Name", "Queue Name")
            .Columns("Queue Name").Width = 240
            .Columns("Queue Name").ReadOnly = True
        End With
        SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmReRouteHRGrid")
    End Sub

    ''' <summary>Every HR queue of the district; column 0 holds the queue name the reroute sends.</summary>
    Private Sub GetQueues()
        Dim errMsg As String = ""
        Dim queues As List(Of HrwfQueueDto) = Nothing
        ' The path uses the signed-in user's district number, so district "05" requests
        ' "/hrwfqueues/05". When the call fails, its error message goes to the status line.
        If Not New WebApiSyncCalls(Of HrwfQueueDto)().GetListOfRecords($"/hrwfqueues/{TELTANORClass.UserDiNo}", queues, errMsg) Then DisplayStatus(errMsg)
        grdMain.ClearGrid()
        For Each queue As HrwfQueueDto In queues
            grdMain.AddRow()
            ' Column 0 holds the trimmed QueueName, which tsbSave_Click sends as NodeQueue. Column
            ' 1 holds the description, which is only shown to the user.
            grdMain.SetCellValue(0, grdMain.RowCount - 1, queue.QueueName.Trim)
            grdMain.SetCellValue(1, grdMain.RowCount - 1, queue.Description.Trim)
        Next
        ' Save is offered only when there is at least one queue to choose and the global security
        ' flag is not "R". The menu item follows the toolbar button.
        tsbSave.Enabled = grdMain.RowCount > 0 AndAlso __GlobalSecurityFlag <> "R"
        mnuSave.Enabled = tsbSave.Enabled
    End Sub

    Private Sub ShowRequest()
        ' Reads the owner's current selection each time. After a successful reroute this runs
        ' again, so the label follows the row MoveToNextInGrid lands on, and the comment box is
        ' emptied so a note is not carried over.
        lblRequest.Text = "Request: " & Main.QueueSelectedHRWF & "  " & Main.QueueSelectedDescHRWF
        txtComments.Text = ""
    End Sub

    Private Sub txtComments_TextChanged(sender As Object, e As EventArgs) Handles txtComments.TextChanged
        ' Ten lines is the limit. Past it the count goes negative: 12 lines shows "-2 lines
        ' remaining." The singular wording is used only when exactly 1 line is left.
        Dim intLeft As Integer = 10 - CommentLines(txtComments.Text).Count
        lblLinesRemaining.Text = intLeft & If(intLeft = 1, " line remaining.", " lines remaining.")
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click, mnuSave.Click
        Dim lines As List(Of String) = CommentLines(txtComments.Text)
        ' The line limit is checked before anything is built or sent, so an over-long note never
        ' reaches the server.
        If lines.Count > 10 Then
            MessageBox.Show("You have exceeded the maximum available comment lines.", "Edit Comment", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If grdMain.RowCount = 0 Then Exit Sub

        ' Request, sequence, series and suffix come from the owner's selected row as integers.
        ' NodeSeq is always 0. The target queue is the name in column 0 of the grid row at
        ' grdMain.RowIndex.
        Dim dto As New HRRQReferralUpdateRequestDto With {
            .ReqId = CInt(Main.QueueSelectedHRWF), .Seq = CInt(Main.QueueSelectedSequenceHRWF),
            .Series = CInt(Main.QueueSelectedSeriesHRWF), .Suffix = CInt(Main.QueueSelectedSuffixHRWF),
            .[Function] = Main.QueueSelectedFuncHRWF, .EmployeeId = CurrentUser.UserId, .NodeSeq = 0,
            .NodeQueue = grdMain.Item(0, grdMain.RowIndex).Value.ToString(),
            .HRRQReferralComments = New List(Of HRRQReferralActionCommentsDto)}
        ' Comment lines are numbered from 0 in the order they appear in the text box.
        For i As Integer = 0 To lines.Count - 1
            dto.HRRQReferralComments.Add(New HRRQReferralActionCommentsDto With {.CommentLineNo = i, .Comment = lines(i)})
        Next

        ' The form is disabled during the blocking call so Save cannot be pressed again. It is
        ' re-enabled before the result is checked, so the form stays usable on failure.
        Me.Enabled = False
        DisplayStatus("Saving...")
        Dim errMsg As String = ""
        Dim result As HRRQReferralUpdateDto = Nothing
        Dim booSuccess As Boolean = New WebApiSyncCalls(Of HRRQReferralUpdateDto)().UpDateSingleRecord(Of HRRQReferralUpdateRequestDto)(
            String.Format("/HrrqAppRoute/Reroute/{0}/{1}", TELTANORClass.UserDiNo, getFullYear(Main.QueueSelectedHRWFYear)), result, errMsg, dto)
        Me.Enabled = True
        If Not booSuccess Then
            DisplayStatus(errMsg)
            Exit Sub
        End If

        ' After success, the owner's check on the current row is cleared. The form closes when no
        ' checked row remains; otherwise the owner moves to its next row and ShowRequest shows it.
        DisplayStatus("Record rerouted.")
        _booRereadQueue = True
        Main.ClearCheckForRow()
        If Not Main.GridHasCheckedRow() Then
            Me.Close()
            Exit Sub
        End If
        Main.MoveToNextInGrid()
        ShowRequest()
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click, mnuExit.Click
        Me.Close()
    End Sub

    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs) Handles tsbPrintScreen.Click, mnuPrint.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub DisplayStatus(msg As String)
        tslStatus.Text = msg
    End Sub

End Class

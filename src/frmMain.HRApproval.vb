' Runs the HR workflow approval queue on the main form: it styles grid cells as links, clears the
' queue filters, approves the selected requests, opens request attachments and sets menu items by
' tab. Approval walks the selected rows one at a time. For each row, the approval call and the
' attachment code read their values from the row at the grid's RowIndex, so moving to the next row
' must happen before the next iteration. The queue is reloaded only once, after every selected row
' has been approved.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.WCFServices.Wrappers.MarshallerObjects
Imports TELTANORSystem.WCFServices.Wrappers.MarshallerObjects.AttachmentDocType
Imports TELTANORNetRestClients.DTO.HRSPay
Imports TELTANORNetRestClients.DTO.HRSPay.Hrrq
Imports TELTANORSystem.WCFServices.Wrappers
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

    ''' <summary>
    ''' Signature for a routine that receives a DataGridView hit-test result.
    ''' </summary>
    Delegate Sub SetCorrectRow(ByVal hti As DataGridView.HitTestInfo)

    ''' <summary>
    ''' Styles every row's notes and extra-data cells as blue underlined Tahoma 8.25 pt, so they
    ''' look like clickable links. Attachment cells get this style only when HasHRAccess is True.
    ''' The Yes/No cell gets it only when its text is exactly "Show".
    ''' </summary>
    Private Sub UnderlineValues()
        Dim intRowCounter As Integer
        For intRowCounter = 0 To Me.grdHRWFQueueResults.RowCount - 1
            Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFAppNotes).Style.Font = New Drawing.Font("Tahoma", 8.25, FontStyle.Underline, GraphicsUnit.Point, CType(0, Byte))
            Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFAppNotes).Style.ForeColor = Color.Blue
            Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFReqNotes).Style.Font = New Drawing.Font("Tahoma", 8.25, FontStyle.Underline, GraphicsUnit.Point, CType(0, Byte))
            Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFReqNotes).Style.ForeColor = Color.Blue
            If HasHRAccess = True Then
                Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFAttachments).Style.Font = New Drawing.Font("Tahoma", 8.25, FontStyle.Underline, GraphicsUnit.Point, CType(0, Byte))
                Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFAttachments).Style.ForeColor = Color.Blue
            End If

            Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFExtraData).Style.Font = New Drawing.Font("Tahoma", 8.25, FontStyle.Underline, GraphicsUnit.Point, CType(0, Byte))
            Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFExtraData).Style.ForeColor = Color.Blue
            If Me.grdHRWFQueueResults.Item(CHRWFExtraDataYesNo, intRowCounter).Value.ToString = "Show" Then
                Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFExtraDataYesNo).Style.Font = New Drawing.Font("Tahoma", 8.25, FontStyle.Underline, GraphicsUnit.Point, CType(0, Byte))
                Me.grdHRWFQueueResults.Rows(intRowCounter).Cells(CHRWFExtraDataYesNo).Style.ForeColor = Color.Blue

            End If
        Next
    End Sub

    ''' <summary>
    ''' Empties all four queue filter combos and then reapplies filtering, so the filters are
    ''' cleared together rather than one at a time.
    ''' </summary>
    Private Sub btnClearFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearFilters.Click
        Me.qcmbQueue.SelectedValue = ""
        Me.qcmbFunction.SelectedValue = ""
        Me.qcmbRequestor.SelectedValue = ""
        Me.qcmbAge.SelectedValue = ""
        ApplyFilters()
    End Sub

    Private Function ApproveHRWF() As Task(Of String)
        ' Clears any status text left over from an earlier action.
        DisplayStatus("")
        ' QueueRowSelected is called once with True before the loop. After that it is called with
        ' False as the loop test, and the loop runs only while that call returns True.
        QueueRowSelected(True, Me.grdHRWFQueueResults)
        Do Until QueueRowSelected(False, Me.grdHRWFQueueResults) = False
            ' Positions are created for the row when it is at the end of its route. If creation
            ' fails, neither it nor the rows after it are approved.
            If Me.grdHRWFQueueResults.Item(CHRWFEndofRoute, Me.grdHRWFQueueResults.RowIndex).Value.ToString = "Y" Then
                If CreatePositions() = False Then
                    Exit Function
                End If
            End If
            ' Each row is approved with an empty comment list. The result is kept in
            ' _booUpdateSuccess.
            _booUpdateSuccess = MakeCallForApprovalHRWF(New List(Of HrrqApprovalActionCommentsDto))
            ' On failure the loop stops at once. Later selected rows stay unapproved and the queue
            ' is not reloaded, so the error message shown in the status bar stays visible.
            If Not _booUpdateSuccess Then Exit Function
            ' The row's check is cleared and the grid moves on, so the next loop test and approval
            ' call act on another row.
            ClearCheckForRow()
            Me.MoveToNextInGrid()
        Loop
        RefreshQueue()
    End Function

    ''' <summary>
    ''' Builds an approval request from the current grid row and sends it to the HRRQ routing
    ''' endpoint. The function reports success or failure both through the status bar and through
    ''' its return value.
    ''' </summary>
    Public Function MakeCallForApprovalHRWF(lstcomments As List(Of HrrqApprovalActionCommentsDto)) As Boolean
        Dim objApprovalAction As New HrrqApprovalActionDto
        ' Route completion and manual assignment are both flagged "N". The manual assignment value
        ' is a single space, not an empty string.
        objApprovalAction.CompleteRouteFlag = "N"
        objApprovalAction.HRRQApprovalComments = lstcomments
        objApprovalAction.ManualAssignFlag = "N"
        objApprovalAction.ManualAssignmentValue = " "
        objApprovalAction.RequestFunction = Me.grdHRWFQueueResults.Item(CHRWFFunctionID, Me.grdHRWFQueueResults.RowIndex).Value.ToString
        objApprovalAction.RequestId = Me.grdHRWFQueueResults.Item(CHRWFReqNo, Me.grdHRWFQueueResults.RowIndex).Value.ToString
        objApprovalAction.RequestSequence = Me.grdHRWFQueueResults.Item(CHRWFSeq, Me.grdHRWFQueueResults.RowIndex).Value.ToString
        objApprovalAction.RequestSeries = Me.grdHRWFQueueResults.Item(CHRWFSeries, Me.grdHRWFQueueResults.RowIndex).Value.ToString
        objApprovalAction.RequestSuffix = Me.grdHRWFQueueResults.Item(CHRWFSuffix, Me.grdHRWFQueueResults.RowIndex).Value.ToString
        objApprovalAction.EmployeeId = CurrentUser.UserId
        Dim bllSuccess As Boolean = False
        DisplayStatus("Saving...")
        Dim strError = ""
        Dim hrrqResults As HrrqRoutingActionResultDto = Nothing
        ' The path is built from the user's UserDiNo and the full year from getFullYear, giving
        ' the form /HrrqAppRoute/{UserDiNo}/{full year}.
        Dim strRelUrl = String.Format("/HrrqAppRoute/{0}/{1}", TELTANORClass.UserDiNo, getFullYear(TELTANORClass.UserYear))
        ' A True result means the update succeeded. Otherwise strError holds the message that is
        ' then shown in the status bar.
        If New TELTANORNetRestClients.WebApiSyncCalls(Of HrrqRoutingActionResultDto)().UpDateSingleRecord(Of HrrqApprovalActionDto)(strRelUrl, hrrqResults, strError,
                                                                                                      objApprovalAction) = True Then
            DisplayStatus("Record approved.")
            bllSuccess = True
        Else
            DisplayStatus(strError)
        End If
        ' No refresh here: it would reload the grid and drop the other selected rows; the callers
        ' re-read the queue once their selected rows are done.
        Return bllSuccess
    End Function

    ''' <summary>
    ''' Reapplies the link styling after every sort of the queue grid.
    ''' </summary>
    Private Sub grdHRWFQueueResults_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHRWFQueueResults.Sorted
        UnderlineValues()
    End Sub

    ''' <summary>
    ''' Opens the attachment tool for the current row's request and then loads its attachment list.
    ''' The year used comes from QueueSelectedHRWFYear, not from the user's year. Any exception is
    ''' shown in the status bar rather than raised.
    ''' </summary>
    Private Sub cmnuAttachments2HRWF_Click(sender As Object, e As EventArgs) Handles cmnuAttachments2HRWF.Click
        Dim atType As AttachmentDocType
        Try
            Dim strDocNo As String = Me.grdHRWFQueueResults.Item(CHRWFReqNo, Me.grdHRWFQueueResults.RowIndex).Value.ToString
            Dim strFunctionType As String = Me.grdHRWFQueueResults.Item(CHRWFFunctionType, Me.grdHRWFQueueResults.RowIndex).Value.ToString
            Dim strDiNo As String = TELTANORClass.UserDiNo
            Dim strYear As String = QueueSelectedHRWFYear
            ' Maps the row's function type code to an attachment document type. A code not listed
            ' here leaves atType at its default value.
            Select Case strFunctionType
                Case "001001"
                    atType = DocHRReqPayroll
                Case "001002"
                    atType = DocHRReqHCM
                Case "001003"
                    atType = DocHRReqLeave
            End Select
            AttachmentsManager.LaunchAttachmentTool(atType, strDiNo, strYear, strDocNo)
            AttachmentsManager.GetAttachmentsList(atType, strDiNo, strYear, strDocNo)
        Catch ex As Exception
            DisplayStatus(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes which menu items are enabled each time the user changes tabs.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        EnableDisableMenuOptions()
    End Sub

    ''' <summary>
    ''' The HR tab allows only Refresh, and the requisition tab turns on the PO and user menus. Any
    ''' other tab leaves every menu as it was.
    ''' </summary>
    Private Sub EnableDisableMenuOptions()
        ' Select Case True runs the first branch whose tab test matches the selected tab.
        Select Case True
            Case Me.TabControl1.SelectedTab Is TabHRQueue
                mnuApprovedPOs.Enabled = False
                mnuRefresh.Enabled = True
                mnuAssnPO.Enabled = False
                mnuSetAbsence.Enabled = False
                mnuToggleYear.Enabled = False
                mnuPOQuickView.Enabled = False
                mnuSuperuser.Enabled = False
                mnuRefer.Enabled = False
                mnuCancel.Enabled = False
            ' mnuRefer and mnuCancel are not set in this branch. After the HR tab has been shown,
            ' they stay disabled here.
            Case Me.TabControl1.SelectedTab Is TabReqQueue
                mnuApprovedPOs.Enabled = True
                mnuRefresh.Enabled = True
                mnuAssnPO.Enabled = True
                mnuSetAbsence.Enabled = True
                mnuToggleYear.Enabled = True
                mnuPOQuickView.Enabled = True
                mnuSuperuser.Enabled = True
        End Select
    End Sub

End Class

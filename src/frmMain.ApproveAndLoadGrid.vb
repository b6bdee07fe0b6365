#Region " Imports "

Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORNetUtilities
Imports TELTANORSystem.TELTANORNetControls
Imports TELTANORSystem.TELTANORIntCtrls

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements TELTANORNetBase.ITerminator

#Region " Class attributes "
    'Declare frmMain status strip manager object
    '---------------------------------------------------------------------------
    ' PURPOSE:	To keep code from being ran off of the LOAD grid procedure until 
    '           after the initial loading of the grid.
    '           This procedure uses this variable to tell the Set and LeaveCell
    '           Events to exit the procedures without doing anything.
    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    ' PURPOSE:	To keep track of the last Requisition number and Purchase Order
    '           number entered in quick view for assign.
    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    ' PURPOSE:	To keep track if an update was successful on the Security
    ' USED IN: Assignments made in approve code
    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    ' PURPOSE:	To keep track if the system has returned an indication that a
    '           PO must be entered before proceeding.
    ' USED IN: Call for requisition approval
    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    ' PURPOSE:	To keep track if the AssignPONow() was selected or not.
    ' USED IN: Assignments made in approve code
    '---------------------------------------------------------------------------
    'to keep track whether a process is busy or not.
    'also prevents the reentry problem.

#End Region

#Region "AssignPO For Queue"

    Private Sub AssignPO()
        QueueRowSelected(True, grdQueueResults)
        'Figures which rows are checked, checks to see if the security is correct and can
        'approve thses and loops about each Queue Result row that is checked and calls the MakeCallForApproval function
        If _USERSEC_GUIPURCH.GivePOAssingWarning Then
            ' Answering No leaves every row untouched.
            If MessageBox.Show("Are you sure you want to continue the Assign PO function?", "", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' Commits any pending edit so the check box value read from column 0 is current.
        grdQueueResults.EndEdit()
        Dim intRowIndex As Integer = 0

        ' CanApproveThisReq runs on every checked row, made the current row; a False result
        ' abandons the remaining rows and the PO assignment step below.
        For intRowIndex = 0 To grdQueueResults.RowCount - 1
            ' Only checked rows whose PO assign flag is "P" go through approval here; the first
            ' failed update stops the whole routine.
            If (CBool(grdQueueResults.GetCellValue(CCheckbox, intRowIndex))) Then
                grdQueueResults.GoToRow(intRowIndex)
                If CanApproveThisReq() = False Then Exit Sub
                If QueuePOAssignFlag = "P" Then
                    MakeCallForApproval()
                    If _booUpdateSuccess = False Then Exit Sub
                End If
            End If
        Next intRowIndex
        ' Rows still checked after the approval loop go on to PO assignment, either inline or in
        ' the modal form depending on the comments control flag.
        If QueueRowSelected(False, grdQueueResults) = True Then
            If _UsersecRQRQMG.CommentsControlFlag = "C" Then
                'Approve one at a time and display the assign PO function
                AssignPONow()
            Else
                'Approve one at a time and have the assign PO function in a modal dialog if needed
                AssignPOInModal()
            End If
        End If
    End Sub

#End Region

    Public Function CreatePositions() As Boolean
        Dim blnPositionAdded As Boolean = False

        Try
            ' Reset first so a True left over from an earlier call is not reported for this one.
            _PositionAdded = False
            If Not QueueRowSelected(True, Me.grdHRWFQueueResults) Then
                Return False
            End If

            If Me.TabControl1.SelectedTab.Name <> TabHRQueue.Name Then
                Return False
            End If

            Dim frm As frmDAPMF

            ' A missing ReqNo value makes ToString throw; the Catch then leaves the result False.
            frm = New frmDAPMF(DATA_FORM_MODE.DAPF_POSITION_MODE, Me.grdHRWFQueueResults(CHRWFReqNo, Me.grdHRWFQueueResults.RowIndex).Value.ToString)
            frm.ShowDialog(Me)
            If _PositionAdded Then
                blnPositionAdded = True
            End If
        Catch ex As Exception
        End Try

        ' True only when the position dialog set _PositionAdded; any exception, a wrong tab or no
        ' selected row gives False.
        Return blnPositionAdded

    End Function


#Region "AssignPONow"

    Private Function AssignPONow() As String
        '---------------------------------------------------------------------------
        ' PURPOSE:	To display the PO and Note only form on the screen so the user
        '           can enter the note and / or PO number then close it.
        ' CALLED: 	Approve or Assign PO code
        '--------------------------------------------------------------------------
        While QueueRowSelected(False, grdQueueResults) = True
            ' Every remaining checked row must carry flag "Y"; the first one that does not ends
            ' the loop without refreshing the queue.
            If QueuePOAssignFlag <> "Y" Then
                MsgBox("Cannot assign PO at this point in requisition approval process", MsgBoxStyle.OkOnly)
                Return ""
            End If
            'moved code to separate function so
            'that it could be used by different routines
            'that needed the security changed.
            GetPONumber(GLSocketProxy)

            If _booUpdateSuccess = False Then
                'security approvals and other approvals have been made so set the call for approval this time.
                If _booEnterPONumber = True Then
                    '---------------------------------------------------------------------------
                    ' task SR 80328 changes
                    ' phase one warning messages.
                    ' added message and trap PO Type P and others that require approval
                    ' and do not allow this to be transmitted before the Phase 1 deadline.
                    '---------------------------------------------------------------------------
                    _frmPONumber = New frmPONumber
                    Try
                        ' Reset before the dialog so only a PO number entered in this dialog
                        ' triggers the second GetPONumber call.
                        _booPONumEntered = False

                        _frmPONumber.ShowDialog(Me)
                        If _booPONumEntered Then
                            GetPONumber(GLSocketProxy)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
            If _AssignedPO.Trim <> "" Then
                Dim intAppPONums As Integer = 0

                ' Grows the list by one entry: Nothing gives one element at index 0; with UBound 2
                ' the new entry goes at index 3, making four elements.
                If IsNothing(_ApprovedPOs) Then
                    intAppPONums = 0
                    ReDim _ApprovedPOs(intAppPONums)
                Else
                    intAppPONums = UBound(_ApprovedPOs) + 1
                    ReDim Preserve _ApprovedPOs(intAppPONums)
                End If

                _ApprovedPOs(intAppPONums).PONum = _AssignedPO
                ' Column 2 holds the requisition number, and RowIndex is the row being processed.
                _ApprovedPOs(intAppPONums).ReqNum = CStr(grdQueueResults(CReqNumber, grdQueueResults.RowIndex).Value)
                _ApprovedPOs(intAppPONums).AppDate = Now
            End If

            ' ClearCheckForRow is what lets the While advance to the next checked row; on a failed
            ' update the function returns instead, so the same row is not retried endlessly, and
            ' the queue is not refreshed.
            If _booUpdateSuccess = True Then
                'Removes the check mark and status bar text in the 1st column
                'by calling the function 
                ClearCheckForRow()
            Else
                Return ""
            End If
        End While
        ' Runs only after every checked row has been cleared successfully.
        RefreshQueue()
        Return ""
    End Function

#End Region 'AssignPONow

#Region " AssignPOInModal "

    Private Sub AssignPOInModal()
        '----------------------------------------------------------------------------
        ' PURPOSE:	To display the PO and Note only form on the screen modally 
        '           and reread the screen when it closes.
        ' CALLED: 	Approve requisition code
        '----------------------------------------------------------------------------
        _booRereadQueue = False

        If QueueRowSelected(True, grdQueueResults) Then
            _frmAssignPONote = New frmAssignPONote
            Try
                _frmAssignPONote.ShowDialog(Me)

            Catch ex As Exception

            End Try
            ' Checked even when the dialog threw, since that exception is swallowed.
            If _booRereadQueue Then RefreshQueue()
        End If

    End Sub

#End Region 'AssignPOInModal

#Region "ApproveReqs"

    Private Sub ApproveReqs()
        Dim mResulting As frmCustomMessage.Result
        '---------------------------------------------------------------------------
        ' PURPOSE:	To Call the Approve functions and make the call
        '           Here is where the code goes to keep track of how many requisitions
        '           were approved.
        ' CALLED: 	Approve
        '---------------------------------------------------------------------------
        'Figures which rows are checked, checks to see if the security is correct and can
        'approve thses and loops about each Queue Result row that is checked and calls the MakeCallForApproval function
        QueueRowSelected(True, grdQueueResults)
        ' Each pass handles the current selected row; the loop only advances because
        ' MakeCallForApproval clears the check on success, and a failed update stops it with the
        ' remaining rows still checked.
        While QueueRowSelected(False, grdQueueResults) = True
            If CanApproveThisReq() = False Then Exit Sub

            If _UsersecRQRQMG.MustChangeOnRefer = True Then
                Dim strCellvalue As String = ""
                Try
                    ' A Nothing cell makes ToString throw; the Catch leaves the value empty, so
                    ' the row is approved normally.
                    strCellvalue = grdQueueResults.GetCellValue(CNotes, grdQueueResults.RowIndex).ToString
                Catch ex As Exception
                End Try
                ' This text must match, character for character, the string LoadGridReqQueue
                ' writes into column 18; if either side changes, referred-back rows skip the
                ' Change/Approve prompt and are approved directly.
                If strCellvalue.Trim = "Must change or approve with note." Then
                    '
                    ' Special new Security Code
                    '
                    ' SEND THE USER BACK TO CHANGE THE REQUISITION OR APPROVE WITH A NOTE
                    '
                    Dim strTitle As String = "Purchase Orders/Requisitions"
                    Dim strInfoLabel As String = "The settings require that this requisition must be changed or approved with a note.  Please select the desired action."
                    Dim strButton1 As String = "Change"
                    Dim strButton2 As String = "Approve"
                    Dim strButton3 As String = "Cancel"
                    Dim frmMustChange As New frmCustomMessage(strTitle, strInfoLabel, strButton1, strButton2, strButton3)
                    Try
                        frmMustChange.ShowDialog()
                        mResulting = frmMustChange.CustomResult

                    Catch ex As Exception

                    End Try

                    ' Change opens inspection, refreshes and stops; Approve hands the row to the
                    ' note dialog and stops; in both cases later checked rows are not processed in
                    ' this call.
                    If mResulting = QSSNETControls.frmCustomMessage.Result.Button1 Then
                        InspectReq()
                        RefreshQueue()
                        Exit Sub
                    ElseIf mResulting = QSSNETControls.frmCustomMessage.Result.Button2 Then
                        ApproveReqsWithNotes()
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                Else
                    MakeCallForApproval()
                    If _booUpdateSuccess = False Then Exit Sub
                End If
            Else
                MakeCallForApproval()
                If _booUpdateSuccess = False Then Exit Sub
            End If
        End While

        RefreshQueue()
    End Sub

#End Region 'ApproveReqs

#Region "ApprovingWithNotes"

    Private Sub ApproveReqsWithNotes()
        '-------------------------------------------------------------------------
        ' PURPOSE:	To display the Approve with notes on the screen so the user
        '           can enter the note and then close it.
        ' CALLED: 	Approve requisition code
        '-------------------------------------------------------------------------
        _booRereadQueue = False
        If QueueRowSelected(True, grdQueueResults) Then
            ' The security check runs before the note dialog opens.
            If CanApproveThisReq() = False Then Exit Sub
            _frmReqNotes = New frmReqNotes
            Try
                _frmReqNotes.ShowDialog(Me)
            Catch ex As Exception

            End Try

            If _booRereadQueue Then RefreshQueue()
        End If
    End Sub

#End Region 'ApprovingWithNotes

#Region "ApprovingHRWFWithNotes"

    Private Sub ApproveHRWFWithNotes()
        '-------------------------------------------------------------------------
        ' PURPOSE:	To display the Approve with notes on the screen so the user
        '           can enter the note and then close it.
        ' CALLED: 	Approve requisition code
        '-------------------------------------------------------------------------
        _booRereadQueue = False
        ' Unlike ApproveReqsWithNotes, no CanApproveThisReq check runs before the dialog.
        If QueueRowSelected(True, grdHRWFQueueResults) Then
            _frmReqNotes = New frmReqNotes
            Try
                _frmReqNotes.ShowDialog(Me)
            Catch ex As Exception

            End Try

            If _booRereadQueue Then RefreshQueue()
        End If
    End Sub

#End Region 'ApprovingHRWFWithNotes


#Region " MakeCallForApproval "

    ''' <summary>
    ''' Same approve, prompt for PO, retry sequence as AssignPONow but for a single row; the return
    ''' value is always an empty string.
    ''' </summary>
    Private Function MakeCallForApproval() As String
        '--------------------------------------------------------------------------
        ' PURPOSE:   start the transaction making the API calls
        '            work done here:
        '            POQSS always provides data via RefreshQueue() into database
        '            then the data is asked for by the unit who seeks to work with
        '            the record
        ' CALLED:    AssignPO(), ApproveReqs()
        '--------------------------------------------------------------------------

        GetReqApproval(GLSocketProxy)

        If _booUpdateSuccess = False Then
            'security approvals and other approvals have been made so set the call for approval this time.
            If _booEnterPONumber = True Then
                '---------------------------------------------------------------------------
                ' task SR 80328 changes
                ' phase one warning messages.
                ' added message and trap PO Type P and others that require approval
                ' and do not allow this to be transmitted before the Phase 1 deadline.
                '---------------------------------------------------------------------------

                _frmPONumber = New frmPONumber
                Try
                    ' Reset before the dialog so only a PO number entered in this dialog triggers
                    ' the retry of GetReqApproval.
                    _booPONumEntered = False

                    _frmPONumber.ShowDialog(Me)
                    If _booPONumEntered Then
                        GetReqApproval(GLSocketProxy)
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
        If _AssignedPO.Trim <> "" Then
            Dim intAppPONums As Integer = 0

            ' Same one-at-a-time growth as in AssignPONow: Nothing gives index 0, otherwise the
            ' entry goes at UBound + 1.
            If IsNothing(_ApprovedPOs) Then
                intAppPONums = 0
                ReDim _ApprovedPOs(intAppPONums)
            Else
                intAppPONums = UBound(_ApprovedPOs) + 1
                ReDim Preserve _ApprovedPOs(intAppPONums)
            End If

            _ApprovedPOs(intAppPONums).PONum = _AssignedPO
            _ApprovedPOs(intAppPONums).ReqNum = CStr(grdQueueResults(CReqNumber, grdQueueResults.RowIndex).Value)
            _ApprovedPOs(intAppPONums).AppDate = Now
        End If

        ' Clearing the check is what moves the callers' loops on to the next checked row.
        If _booUpdateSuccess = True Then
            'Removes the check mark and status bar text in the 1st column
            '   NOTE: "APPROVE" and "APPROVE WITH NOTE" do not come here.
            ClearCheckForRow()
        End If

        Return ""

    End Function

#End Region

#Region "RefreshQueue: Clears, Bulids and Loads the Grid"

    Public Sub RefreshQueue()
        'mantisId: 0008880: query is busy
        'When processing is going on, refresh will not happen.
        If _IsBusy = False Then
            _IsBusy = True

            Dim booGetNotesAndAtt As Boolean = False

            Select Case TabControl1.SelectedTab.Name
                Case TabReqQueue.Name
                    ClearGrid()
                    getQueueData(GLSocketProxy)
                    ' The legend must be loaded before LoadGrid, because the Queue Name column is
                    ' filled by matching each row against _QueueLegend.
                    getLegendData(GLSocketProxy)
                    LoadGrid(False)
                    EnableDisableFields()
                Case TabHRQueue.Name
                    ' The HR grid is neither cleared nor reloaded unless both background flags are
                    ' True; otherwise the user only gets a status message.
                    If (_BackgroundNOtesReceived And _BackgroundAttReceived) Then
                        ClearGrid()
                        booGetNotesAndAtt = True
                    Else
                        Me.DisplayStatus(ssManager.getStatusMessage() & " Cannot refresh the grid. It is currently loading notes and attachments.")
                    End If
            End Select

            If booGetNotesAndAtt Then
                GetHRWFQueue()
                ' RunWorkerAsync raises an exception if the worker is still running, so it must
                ' not be started again before the previous run ends.
                bgrMasterFiles.RunWorkerAsync()
            End If

            ' _IsBusy is cleared as soon as the worker has been started, not when it finishes;
            ' repeat HR refreshes are held back only by the two background flags checked above.
            _IsBusy = False
        End If
    End Sub

#End Region 'Clear and Build and Load Grid


#Region " InspectReq "

    ''' <summary>
    ''' The default option is a single space, passed unchanged to the inspection form; the return
    ''' value is always Nothing.
    ''' </summary>
    Private Function InspectReq(Optional ByVal strOption As String = " ") As String
        '-----------------------------------------------------------------------
        '       InspectReq
        '       Called by 2 sources
        '           1) Conditional call due to event from grid
        '           2) System File -> Inspect Requisition Menu
        '       What occurs here
        '           1) Provide selected requisitions for inspection
        '           2) read data from API calls.  Transaction handling are in
        '              Refresh Queue
        '------------------------------------------------------------------------

        _frmRQInspect = New frmRQInspect(DATA_FORM_MODE.QRY_MODE, strOption)
        Try
            _frmRQInspect.ShowDialog(Me)
            ' The quick view values are cleared only when the dialog closes normally.
            _LastPOQuickViewPONum = ""
            _LastPOQuickViewReqNum = ""
        Catch ex As Exception

        End Try

        Return Nothing

    End Function

#End Region

#Region "Load Grid"
    '===========================================================================
    ' TITLE: LoadGrid
    ' PURPOSE: Loads the grid with data
    ' INPUT: booInitialLoad - Allows this code to perform initialization processing
    '        that is only done the first time and when the grid columns are reset.
    '===========================================================================
    Private Sub LoadGrid(ByVal booInitialLoad As Boolean)
        Try
            ' The flag is cleared at the end of LoadGridReqQueue, not here.
            _booLoadingGrid = True
            If TabControl1.SelectedTab.Name = TabReqQueue.Name Then
                LoadGridReqQueue(booInitialLoad)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadGridReqQueue(ByVal booInitialLoad As Boolean)
        Try
            If Not IsNothing(_QueueResults) Then

                ' Rows are added in the same order as _QueueResults, so row index i matches result
                ' i; this relies on the grid having been cleared first.
                For i As Integer = 0 To UBound(_QueueResults)
                    ' A failing row is left partly filled and loading continues with the next one.
                    Try
                        grdQueueResults.AddRow()

                        grdQueueResults.SetCellValue(CSeries, i, _QueueResults(i).Series.Trim) '               01       CHAR(20)   NOT NULL,
                        grdQueueResults.SetCellValue(CReqNumber, i, _QueueResults(i).ReqNumber.Trim) '            02       CHAR(10)   NOT NULL,
                        grdQueueResults.SetCellValue(CVendorName, i, _QueueResults(i).VendorName.Trim) '           03       CHAR(30)   NOT NULL,
                        grdQueueResults.SetCellValue(CAmount, i, _QueueResults(i).Amount.Trim) '               04       DEC(13,2)  NOT NULL,
                        grdQueueResults.SetCellValue(CDateAdded, i, _QueueResults(i).DateAdded.Trim) '            05       DATE       NOT NULL,
                        grdQueueResults.SetCellValue(CDeliveryDate, i, _QueueResults(i).DeliveryDate.Trim) '         06       DATE       NOT NULL,
                        grdQueueResults.SetCellValue(CSubmittedUser, i, _QueueResults(i).SubmittedUser.Trim) '        07       CHAR(12)   NOT NULL,
                        grdQueueResults.SetCellValue(CSiteCode, i, _QueueResults(i).SiteCode.Trim) '             08       CHAR(09)   NOT NULL,
                        grdQueueResults.SetCellValue(CCommodity, i, _QueueResults(i).Commodity.Trim) '            09       CHAR(04)   NOT NULL,
                        grdQueueResults.SetCellValue(CPOAssignFlag, i, _QueueResults(i).POAssignFlag.Trim) '        10       CHAR(01)   NOT NULL,

                        ' Holds the text "Yes" or "No" for the flag columns, not a Boolean.
                        Dim strYesNo As String = ""
                        If _QueueResults(i).NotesPresent.Trim = "Y" Then
                            strYesNo = "Yes"
                        Else
                            strYesNo = "No"
                        End If
                        grdQueueResults.SetCellValue(CAppNotesPresent, i, strYesNo) '    11       CHAR(03)   NOT NULL,
                        With Me.grdQueueResults.Rows(i)
                            'Underline the text.
                            .Cells(CAppNotesPresent).Style.Font = New Drawing.Font("Tahoma", 8.25F, Drawing.FontStyle.Underline, Drawing.GraphicsUnit.Point, CType(0, Byte))
                            .Cells(CAppNotesPresent).Style.ForeColor = Color.Blue
                        End With

                        If _QueueResults(i).HasRQNote = True Then '             12        CHAR(03)   NOT NULL,
                            strYesNo = "Yes"
                        Else
                            strYesNo = "No"
                        End If
                        grdQueueResults.SetCellValue(CRQNotePresent, i, strYesNo)
                        With Me.grdQueueResults.Rows(i)
                            'Underline the text.
                            .Cells(CRQNotePresent).Style.Font = New Drawing.Font("Tahoma", 8.25F, Drawing.FontStyle.Underline, Drawing.GraphicsUnit.Point, CType(0, Byte))
                            .Cells(CRQNotePresent).Style.ForeColor = Color.Blue
                        End With

                        If _QueueResults(i).AttachmentPresent = True Then ' 13        CHAR(03)   NOT NULL,
                            strYesNo = "Yes"
                        Else
                            strYesNo = "No"
                        End If
                        grdQueueResults.SetCellValue(CATPresent, i, strYesNo)
                        With Me.grdQueueResults.Rows(i)
                            'Underline the text.
                            .Cells(CATPresent).Style.Font = New Drawing.Font("Tahoma", 8.25F, Drawing.FontStyle.Underline, Drawing.GraphicsUnit.Point, CType(0, Byte))
                            .Cells(CATPresent).Style.ForeColor = Color.Blue
                        End With

                        grdQueueResults.SetCellValue(CQueueSeqNo, i, _QueueResults(i).QueueSeqNo.Trim) '          14       INTEGER    NOT NULL,
                        grdQueueResults.SetCellValue(CRoutingSeqSuf, i, _QueueResults(i).RoutingSeqSuf.Trim) '       15       SMALLINT   NOT NULL,
                        grdQueueResults.SetCellValue(CReferredFlag, i, _QueueResults(i).ReferredFlag.Trim) '        16       CHAR(01)   NOT NULL,
                        Try
                            If Not IsNothing(_QueueLegend) Then
                                For j As Integer = 0 To UBound(_QueueLegend)
                                    Try
                                        'Also assign the Queue Name column with the _QueueLegend.Name
                                        ' based on the _QueueLegend.SequenceNumber in the Queue results.
                                        'Mantis-841
                                        If _QueueLegend(j).SequenceNumber.Trim = _QueueResults(i).QueueSeqNo.Trim Then
                                            grdQueueResults.SetCellValue(CQueueName, i, _QueueLegend(j).Name.Trim) '          17       CHAR(40)   NOT NULL,
                                        End If
                                    Catch ex As Exception

                                    End Try

                                Next j
                            End If
                        Catch ex As Exception
                        End Try

                        If _UsersecRQRQMG.MustChangeOnRefer = True Then
                            If _QueueResults(i).ReferedBackMode = True Then
                                ' ApproveReqs compares column 18 against this exact text to force
                                ' a change or a note, so edit both places together.
                                grdQueueResults.SetCellValue(CNotes, i, "Must change or approve with note.")
                            End If
                        End If
                        grdQueueResults.SetCellValue(CReqWithoutAccts, i, _QueueResults(i).ReqWithoutAccts) 'AIM#63
                        'Mantis#344 Begin
                        grdQueueResults.SetCellValue(CCanApproveWOAccts, i, _QueueResults(i).CanApproveWOAccts)
                        'Mantis#344 End
                        grdQueueResults.SetCellValue(CRQARDate, i, _QueueResults(i).RQARDate)
                        grdQueueResults.SetCellValue(CPOType, i, _QueueResults(i).POType)
                    Catch ex As Exception
                    End Try

                Next i
                Try
                    ' Sorted on the requisition number column, then the first row is made current.
                    grdQueueResults.SortByColumn(CReqNumber, SortOrder.None)
                    grdQueueResults.GoToRow(0)
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
        End Try
        ' Reached even after errors, since every exception above is caught, so events are not left
        ' suppressed.
        _booLoadingGrid = False
    End Sub


#End Region

End Class 'frmMain

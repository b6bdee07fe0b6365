' Handles mouse clicks on the requisition queue grid and the HR workflow queue grid, plus the
' menu, toolbar and context-menu commands that act on queue rows. A grid click either opens a
' dialog tied to the clicked column (notes, approval notes, attachments, extra request data) or
' toggles the row's checkbox column. The SetCorrectRow routines select a row and bold the Notes
' and Attachments context-menu items when that row's flag columns read "Yes". Command handlers
' share one guard: they return at once while the form shows the wait cursor, set it for the work
' and restore the default cursor in Finally, so clicks made during a running command are ignored.
' Commands that serve both queues choose their action from the name of TabControl1's selected tab.
#Region "Imports"

Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANORErrorStrings
Imports TELTANORSystem.WCFServices.Wrappers.MarshallerObjects
Imports TELTANORSystem.WCFServices
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDates

Imports TELTANORSystem.Databases

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


#Region " Private Storage Variables "

#End Region


#Region " Private Constants "

#End Region


#Region " Private Routines "

    ''' <summary>
    ''' Selects the cell under the hit test, ticks the row's checkbox column and sets the Notes and
    ''' Attachments context-menu fonts from that row's "Yes" flags. The selection is cleared only
    ''' when the hit landed on a cell. For any other hit the new cell is added to the existing
    ''' selection.
    ''' </summary>
    Private Sub SetCorrectRow_grdQueueResults(ByVal hti As DataGridView.HitTestInfo)
        If hti.Type = DataGridViewHitTestType.Cell Then
            grdQueueResults.ClearSelection()
        End If

        ' A hit outside any row, such as empty grid space, gives RowIndex -1. The Rows indexer
        ' then throws, the empty Catch swallows it, and the checkbox and fonts stay as they were.
        Try
            grdQueueResults.Rows(hti.RowIndex).Cells(hti.ColumnIndex).Selected = True
            grdQueueResults.SetCellValue(CCheckbox, hti.RowIndex, True)
            ' Runs validation on the form's child controls after the checkbox is set and before
            ' the row's note and attachment flags are read.
            ValidateChildren()

            ' The flag columns hold text, so the match is on the trimmed string. " Yes " counts,
            ' but "yes" or "Y" leaves the menu item in regular weight.
            If grdQueueResults.GetCellValue(CRQNotePresent, hti.RowIndex).ToString().Trim() = "Yes" Then
                Me.cmnuNotes2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                Me.cmnuNotes2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If

            If grdQueueResults.GetCellValue(CATPresent, hti.RowIndex).ToString().Trim() = "Yes" Then
                Me.cmnuAttachments2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                Me.cmnuAttachments2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the requisition version for the HR workflow grid, with the checkbox fixed
    ''' at column 0. It reads flags through the Item indexer, so a Nothing cell value throws and is
    ''' swallowed by the empty Catch.
    ''' </summary>
    Private Sub SetCorrectRow_grdHRWFQueueResults(ByVal hti As DataGridView.HitTestInfo)
        If hti.Type = DataGridViewHitTestType.Cell Then
            grdHRWFQueueResults.ClearSelection()
        End If

        Try
            grdHRWFQueueResults.Rows(hti.RowIndex).Cells(hti.ColumnIndex).Selected = True
            grdHRWFQueueResults.SetCellValue(0, hti.RowIndex, True)
            ValidateChildren()

            If grdHRWFQueueResults.Item(CHRWFAppNotes, hti.RowIndex).Value.ToString().Trim() = "Yes" Then
                Me.cmnuNotes2HRWF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                Me.cmnuNotes2HRWF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If

            ' The request-notes column drives the same menu item as the approval-notes check
            ' above.
            If grdHRWFQueueResults.Item(CHRWFReqNotes, hti.RowIndex).Value.ToString().Trim() = "Yes" Then
                Me.cmnuNotes2HRWF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                Me.cmnuNotes2HRWF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If

            If grdHRWFQueueResults.Item(CHRWFAttachments, hti.RowIndex).Value.ToString().Trim() = "Yes" Then
                Me.cmnuAttachments2HRWF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                Me.cmnuAttachments2HRWF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If

            'Temp for testing:
            If System.Diagnostics.Debugger.IsAttached Then
                ' The finalize item is shown only when a debugger is attached to the process.
                Me.cmnuFinalizeRequest.Visible = True
            Else
                Me.cmnuFinalizeRequest.Visible = False
            End If


        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub grdQueueResults_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdQueueResults.CurrentCellChanged
        ' Any change of the current cell, from keyboard or mouse, re-evaluates which controls are
        ' enabled for the new selection.
        EnableDisableFields()
    End Sub

    Private Sub grdHRWFQueueResults_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdHRWFQueueResults.CellMouseClick
        Try

            ' Header clicks report -1 for the row or column, so clicks on the row header or column
            ' header do nothing.
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
                Exit Sub
            Else
                'This sends the required attachment doc type to the AttachmentsManager, based on the FuncType.  These are Interface Specific.
                Dim _requiredAttachmentDoctType As TELTANORSystem.WCFServices.Wrappers.MarshallerObjects.AttachmentDocType
                ' Each column with its own action ends in Exit Sub. Columns not listed here, and
                ' the unlisted-action cases 16 to 19, fall through to the checkbox toggle below.
                Select Case e.ColumnIndex
                    Case CHRWFAppNotesDispIndex
                        ' Only a left click opens the approval notes dialog. Other buttons exit
                        ' without toggling the checkbox.
                        If e.Button <> Windows.Forms.MouseButtons.Left Then
                            Exit Sub
                        End If

                        Try
                            Dim frmNotesYN As New frmApprovalNotesHRWF()
                            frmNotesYN.ShowDialog(Me)
                            frmNotesYN.Dispose()

                        Catch ex As Exception


                        End Try
                        Exit Sub

                    Case CHRWFReqNotesDispIndex
                        If e.Button <> Windows.Forms.MouseButtons.Left Then
                            Exit Sub
                        End If

                        Try
                            ' Opens request notes in add mode under key "WFNP" with the request
                            ' number zero-padded to nine digits. For example, "1234" becomes
                            ' "000001234". The user's year, district and xref number come from
                            ' TELTANORClass.
                            Dim _frmNotes2 As New TELTANORSystem.frmNotes(ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.A_ModeAdd,
                                                                     "WFNP", CStr(grdHRWFQueueResults.Item(CHRWFReqNo, e.RowIndex).Value).PadLeft(9, "0"c), TELTANORClass.UserYear, TELTANORClass.UserDiNo, TELTANORClass.UserXrefNo)

                            'see if there are notes


                            _frmNotes2.ShowDialog()
                            _frmNotes2.Dispose()
                            ' After the dialog closes, the notes are queried again so the row's
                            ' notes flag matches what was saved in the dialog.
                            Dim errorstring As String = ""
                            Dim ListofHrTextRequestsDto As List(Of TELTANORNetRestClients.DTO.HRSPay.Hrrq.HRRQHrTextRequestsDto) = Nothing
                            ' Calls the REST endpoint /HrrqHRText/{district}/{padded
                            ' request}/WFNP, which uses the same padded key as the dialog. On
                            ' failure the error text goes to the status display, and the list
                            ' decides the flag anyway.
                            Dim successfull = New TELTANORNetRestClients.WebApiSyncCalls(Of TELTANORNetRestClients.DTO.HRSPay.Hrrq.HRRQHrTextRequestsDto)().GetListOfRecords($"/HrrqHRText/{TELTANORClass.UserDiNo}/{CStr(grdHRWFQueueResults.Item(CHRWFReqNo, e.RowIndex).Value).PadLeft(9, "0"c)}/WFNP", ListofHrTextRequestsDto, errorstring)
                            If Not successfull Then DisplayStatus(errorstring)
                            ' A Nothing or empty list sets "No", so a failed call also marks the
                            ' row as having no notes. SetCorrectRow_grdHRWFQueueResults reads this
                            ' column to choose the notes menu font.
                            If ListofHrTextRequestsDto Is Nothing OrElse ListofHrTextRequestsDto.Count = 0 Then
                                grdHRWFQueueResults.Item(CHRWFReqNotes, e.RowIndex).Value = "No"
                            Else
                                grdHRWFQueueResults.Item(CHRWFReqNotes, e.RowIndex).Value = "Yes"
                            End If


                        Catch ex As Exception
                            DisplayStatus(ex.Message)
                        End Try
                        Exit Sub
                    ' Either of the two extra-data columns opens the popup, but only while the
                    ' row's yes/no column reads exactly "Show".
                    Case CHRWFExtraDataDispIndex, CHRWFExtraDataIndex
                        'EXTRA DATA was clicked (either name below it!)

                        If grdHRWFQueueResults.Item(CHRWFExtraDataYesNo, e.RowIndex).Value.ToString = "Show" Then
                            Dim _hrwfHiddenCols() As String = {CHRWFReqID}
                            ' The popup lists the row's request data ("Site: 010; FTE: 1.00"), one field a row.
                            Dim strReqNo As String = grdHRWFQueueResults.Item(CHRWFReqNo, e.RowIndex).Value.ToString
                            ' Deletes this request's earlier rows from the shared table before
                            ' adding new ones, so clicking again does not duplicate the fields.
                            ' Rows of other requests stay in the table.
                            For Each dr As DataRow In _dtHRWFRequestData.Select(CHRWFReqID & " = '" & strReqNo & "'") : dr.Delete() : Next
                            ' Each parsed field is a two-element array. It is stored as request
                            ' number, field name and value, in the column order of
                            ' _dtHRWFRequestData.
                            For Each strField() As String In RequestDataFields(grdHRWFQueueResults.Item(CHRWFExtraData, e.RowIndex).Value.ToString)
                                _dtHRWFRequestData.Rows.Add(strReqNo, strField(0), strField(1))
                            Next
                            ' The popup gets the whole shared table, keyed on the request ID
                            ' column, which is also the one column it is told to hide.
                            Dim _frmQuickView As New frmQuickPeekGrid("HRWF", "HR Request", grdHRWFQueueResults.Item(CHRWFReqNo, e.RowIndex).Value.ToString, _dtHRWFRequestData, CHRWFReqID, _hrwfHiddenCols)
                            _frmQuickView.ShowDialog()
                        Else
                            'DO NOTHING
                        End If

                        Exit Sub
                    Case CHRWFAttachmentsDispIndex
                        ' Attachments open only on a left click by a user with HR access.
                        ' Otherwise the handler exits without toggling the checkbox.
                        If (e.Button = Windows.Forms.MouseButtons.Left) And HasHRAccess = True Then

                            Try
                                Try
                                    Dim ReqNo As String = grdHRWFQueueResults.Item(CHRWFReqNo, e.RowIndex).Value.ToString
                                    Dim WFFuncType As String = grdHRWFQueueResults.Item(CHRWFFunctionType, e.RowIndex).Value.ToString
                                    Dim diNo As String = TELTANORClass.UserDiNo
                                    Dim strYear As String = QueueSelectedHRWFYear

                                    ' The row's function type picks the attachment document type.
                                    ' A function type other than these three leaves the variable
                                    ' as declared, and that value is still passed to the
                                    ' attachment tool.
                                    Select Case WFFuncType

                                        Case "001001"
                                            _requiredAttachmentDoctType = 32
                                        Case "001002"
                                            _requiredAttachmentDoctType = 33
                                        Case "001003"
                                            _requiredAttachmentDoctType = 34
                                    End Select

                                    'START THE ATTACHMENTS TOOL
                                    AttachmentsManager.LaunchAttachmentTool(_requiredAttachmentDoctType, diNo, strYear, ReqNo)

                                    Dim listAttachments As Microsoft.VisualBasic.Collection = AttachmentsManager.GetAttachmentsList(_requiredAttachmentDoctType, diNo, strYear, ReqNo)


                                Catch ex As Exception


                                End Try

                            Catch ex As Exception
                                'Record the Error

                            End Try
                        End If
                        Exit Sub
                    ' These columns have no Exit Sub, so a left click on them toggles the row's
                    ' checkbox like any plain column.
                    Case 16
                        'no opportunity to get DG1
                    Case 17
                        'no opportunity to get DG2
                    Case 18
                        'no Justification
                    Case 19
                        'no Totals
                    Case 0
                        'do nothing, it is the select box
                        Exit Sub
                End Select
                ' A left click on any other column flips the checkbox in column 0. EndEdit commits
                ' the change to the grid at once.
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If grdHRWFQueueResults.GetCellValue(0, e.RowIndex) Then
                        grdHRWFQueueResults.SetCellValue(0, e.RowIndex, False)
                    Else
                        grdHRWFQueueResults.SetCellValue(0, e.RowIndex, True)
                    End If
                    grdHRWFQueueResults.EndEdit()
                End If
            End If

        Catch ex As Exception
            'Record error
        End Try
    End Sub

    ''' <summary>
    ''' Does for the requisition grid what the HR handler does. EnableDisableFields at the end runs
    ''' only for header clicks, checkbox toggles and swallowed exceptions, because every dialog
    ''' branch leaves through Exit Sub first.
    ''' </summary>
    Private Sub grdQueueResults_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdQueueResults.CellMouseClick
        Try
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
                ' Jumps straight to the field refresh, skipping the column checks, when the click
                ' was on a header.
                GoTo GetOutOfIF
            End If

            If e.ColumnIndex = CAppNotesPresent Then
                If e.Button <> Windows.Forms.MouseButtons.Left Then
                    Exit Sub
                End If
                Try
                    ' Reads the routing key from the routing-sequence column. The dialog opens
                    ' only when that key is non-null and at least 18 characters long after
                    ' trimming. For example, a 17-character key exits here.
                    Dim RoutingKey As String = CStr(grdQueueResults.Item(CRoutingSeqSuf, e.RowIndex).Value)
                    ' Trimmed notes shorter than 18 characters are treated as having no note,
                    ' so nothing opens. A 17-character note exits here and an
                    ' 18-character note opens the dialog.
                    If RoutingKey Is Nothing OrElse RoutingKey.Trim().Length < 18 Then
                        Exit Sub
                    End If

                    Dim ReqNo As String = CStr(grdQueueResults.Item(CReqNumber, e.RowIndex).Value)
                    Dim _frmAppNotes As New frmApprovalNotes(RoutingKey, ReqNo)
                    _frmAppNotes.ShowDialog(Me)
                Catch ex As Exception
                    'Record Error
                End Try
                Exit Sub

            ElseIf e.ColumnIndex = CRQNotePresent Then
                If e.Button <> Windows.Forms.MouseButtons.Left Then
                    Exit Sub
                End If
                Try
                    Dim ReqNo As String = ""
                    Dim diNo As String = ""
                    Dim strYear As String = ""
                    diNo = TELTANORClass.UserDiNo
                    strYear = _QueueCurrentYear
                    ReqNo = CStr(grdQueueResults.Item(CReqNumber, e.RowIndex).Value)

                    ' Users whose requisition-note mode is view-only get the notes form in view
                    ' mode. All others get update mode. Both use key "RQ", the current queue year
                    ' and the user's district.
                    If _USERSEC_GLNOTERQ.NoteMode = UserSecurityManager.Note_Mode.ViewOnly Then
                        Dim _frmNotes As New frmNotes(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.A_ModeView,
                                                      "RQ", ReqNo, strYear, diNo)
                        _frmNotes.ShowDialog(Me)
                    Else

                        Dim _frmNotes As New frmNotes(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.A_ModeUpdate,
                                                      "RQ", ReqNo, strYear, diNo)
                        _frmNotes.ShowDialog(Me)
                    End If

                Catch ex As Exception
                    'Record the Error

                End Try
                Exit Sub

            ElseIf e.ColumnIndex = CATPresent Then
                If e.Button <> Windows.Forms.MouseButtons.Left Then
                    Exit Sub
                End If

                Try
                    Try


                        Dim reqno As String = grdQueueResults.GetCellValue(CReqNumber, e.RowIndex).ToString()
                        Dim frmDocs As New frmViewFilesQuick()

                        ' Loads the row's requisition attachment data into the form before showing
                        ' it. The second code argument is a fixed string.
                        frmDocs.GetAttachmentData(frmViewFilesQuick.FormMode.Requisition, reqno, "000000", TELTANORClass.UserDiNo, _QueueCurrentYear)

                        frmDocs.ShowDialog()
                    Catch ex As Exception
                        'Record the Error
                    End Try

                Catch ex As Exception
                    'Record Error

                End Try

                Exit Sub

            Else
                ' Any column other than the three flag columns toggles the checkbox on a left
                ' click. EndEdit commits the value so EnableDisableFields sees it.
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If grdQueueResults.GetCellValue(CCheckbox, e.RowIndex) Then
                        grdQueueResults.SetCellValue(CCheckbox, e.RowIndex, False)
                    Else
                        grdQueueResults.SetCellValue(CCheckbox, e.RowIndex, True)
                    End If
                    grdQueueResults.EndEdit()
                End If
            End If

        Catch ex As Exception
            'Record error

        End Try
GetOutOfIF:
        EnableDisableFields()
    End Sub

    ''' <summary>
    ''' Serves both Notes context-menu items and chooses the notes form from the selected tab, not
    ''' from which item raised the event.
    ''' </summary>
    Private Sub cmnuNotes2_Click(sender As Object, e As EventArgs) Handles cmnuNotes2.Click, cmnuNotes2HRWF.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim _QNotes As New GUI.Controls.TELTANORGridNET

            Select Case TabControl1.SelectedTab.Name
                Case TabReqQueue.Name
                    If _USERSEC_GLNOTERQ.NoteMode = UserSecurityManager.Note_Mode.ViewOnly Then
                        ' Stores the requisition notes form in the shared _frmNotes field and
                        ' chooses view or update mode from the user's note mode, as the grid click
                        ' does.
                        _frmNotes = New frmNotes(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.A_ModeView,
                                                 "RQ", Me.QueueSelectedReq, _QueueCurrentYear, TELTANORClass.UserDiNo)
                    Else
                        _frmNotes = New frmNotes(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.A_ModeUpdate,
                                                 "RQ", Me.QueueSelectedReq, _QueueCurrentYear, TELTANORClass.UserDiNo)
                    End If


                    Try
                        _frmNotes.ShowDialog(Me)
                    Catch ex As Exception

                    End Try

                Case TabHRQueue.Name
                    ' For the HR queue, opens notes in add mode for the selected HR request,
                    ' padded to nine digits with key "WFNP". This matches the grid's notes-column
                    ' click.
                    Dim _hrwfnotes As New TELTANORSystem.frmNotes(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.A_ModeAdd,
                                                           "WFNP", QueueSelectedHRWF.PadLeft(9, "0"c), TELTANORClass.UserYear, TELTANORClass.UserDiNo, TELTANORClass.UserXrefNo)
                    _hrwfnotes.ShowDialog()

            End Select

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub mnuApprovedPOs_Click(sender As Object, e As EventArgs) Handles mnuApprovedPOs.Click
        ' Returns if the wait cursor shows, meaning another command is still running. The Finally
        ' block below restores the cursor even when the dialog throws.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            _frmApprovedPOs = New frmApprovedPOs
            _frmApprovedPOs.ShowDialog(Me)

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub mnuPOQuickViewSettings_Click(sender As Object, e As EventArgs) Handles mnuPOQuickViewSettings.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Hands the stored quick-view settings object to the settings dialog.
            _frmPOQuickView = New frmPOQuickView(_POQuickViewInfo)
            _frmPOQuickView.ShowDialog(Me)

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub mnuSuperuser_Click(sender As Object, e As EventArgs) Handles mnuSuperuser.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Clears the refresh flag before the dialog, so a value left over from an earlier
            ' command cannot trigger a refresh. The queue reloads only if the flag is true when
            ' the dialog closes.
            booNeedToRefreshQueue = False

            _frmSuperuser = New frmSuperuser(_QueueRecord)
            Try
                _frmSuperuser.ShowDialog(Me)
            Catch ex As Exception
                'Record error here
            End Try

            If booNeedToRefreshQueue Then RefreshQueue()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub mnuRefresh_Click(sender As Object, e As EventArgs) Handles mnuRefresh.Click, tsbRefresh.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Reloads the queue under the wait cursor. Exceptions are swallowed, and the cursor is
            ' still reset in Finally.
            Me.RefreshQueue()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub tsbAssnPO_Click(sender As Object, e As EventArgs) Handles cmnuAssnPO.Click, mnuAssnPO.Click, tsbAssnPO.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            'Check to see if there are any warnings to display first
            If DIYRPOXDSecurity.QueueMangErrorType = "W" Then
                If MsgBox(DIYRPOXDSecurity.WarningMessage, MsgBoxStyle.OkCancel, "Requisition Queue Warning") = MsgBoxResult.Cancel Then Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            AssignPO()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub tsbApproveWithNote_Click(sender As Object, e As EventArgs) Handles tsbApproveWithNote.Click, mnuApproveWithNote.Click, cmnuApproveWithNote.Click, cmnuApproveWithNoteHRWF.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Validation runs in its own Try so that a failure there does not stop the approval.
            Try
                ValidateChildren()
            Catch ex As Exception

            End Try

            Select Case TabControl1.SelectedTab.Name
                Case TabReqQueue.Name
                    'Check to see if there are any warnings to display first
                    If DIYRPOXDSecurity.QueueMangErrorType = "W" Then
                        If MsgBox(DIYRPOXDSecurity.WarningMessage, MsgBoxStyle.OkCancel, "Requisition Queue Warning") = MsgBoxResult.Cancel Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If

                    ApproveReqsWithNotes()
                Case TabHRQueue.Name
                    ApproveHRWFWithNotes()
            End Select

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub tsmApprove_Click(sender As Object, e As EventArgs) Handles tsbApprove.Click, mnuApprove.Click, cmnuApprove.Click, cmnuApproveHRWF.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Approves without notes. The tab decides between requisition and HR workflow
            ' approval, and only the requisition path checks the warning first.
            Select Case TabControl1.SelectedTab.Name
                Case TabReqQueue.Name
                    'Check to see if there are any warnings to display first
                    If DIYRPOXDSecurity.QueueMangErrorType = "W" Then
                        If MsgBox(DIYRPOXDSecurity.WarningMessage, MsgBoxStyle.OkCancel, "Requisition Queue Warning") = MsgBoxResult.Cancel Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If

                    ApproveReqs()
                Case TabHRQueue.Name
                    ApproveHRWF()

            End Select

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub tsbInspect_Click(sender As Object, e As EventArgs) Handles tsbInspect.Click, mnuInspect.Click, cmnuInspect2.Click, cmnuInspect3.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            Select Case TabControl1.SelectedTab.Name
                Case TabReqQueue.Name
                    ' Nothing happens unless a row is selected in the grid for the current tab.
                    ' The True argument is passed to QueueRowSelected with the grid to check.
                    If QueueRowSelected(True, grdQueueResults) = False Then Exit Sub

                    InspectReq(" ")

                Case TabHRQueue.Name
                    If QueueRowSelected(True, grdHRWFQueueResults) = False Then Exit Sub
                    ' Opens the selected HR request through the HR requisition wrapper, using the
                    ' session, port, selected year, current district and request number.
                    Dim hrrq As New HRRequisitionWrapper(TELTANORClass.SessionID, TELTANORClass.Port)
                    hrrq.StartHRReq("1", Me.QueueSelectedHRWFYear, Me.CurrentDistrict, Me.QueueSelectedHRWF)

            End Select

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub cmnuFinalizeRequest_Click(sender As Object, e As EventArgs) Handles cmnuFinalizeRequest.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor


            ' Runs HR workflow approval whatever tab is selected. The menu item is only made
            ' visible in SetCorrectRow_grdHRWFQueueResults when a debugger is attached.
            ApproveHRWF()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub tsmShow_Click(sender As Object, e As EventArgs) Handles tsbShow.Click, mnuShow.Click, cmnuShow2.Click, cmnuShow2HRWF.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Opens the show form for the selected tab's queue. The form is stored in a field and
            ' gets no row data here.
            Select Case TabControl1.SelectedTab.Name
                Case TabReqQueue.Name
                    If QueueRowSelected(True, grdQueueResults) = False Then Exit Sub

                    _frmShow = New frmShow()
                    _frmShow.ShowDialog(Me)

                Case TabHRQueue.Name
                    If QueueRowSelected(True, grdHRWFQueueResults) = False Then Exit Sub

                    _frmShowHRWF = New frmShowHRWF()
                    _frmShowHRWF.ShowDialog(Me)
            End Select


        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

#End Region


#Region "Public Properties"
#End Region




End Class

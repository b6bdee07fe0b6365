' Fills the PO type and buyer lookup tables from in-memory dictionaries and marks the HR workflow
' queue grid's rows with Yes/No flags for notes, approval comments and attachments, using one
' lookup call per row. It decides whether the selected requisition may be approved, and sends
' approval and PO-number commands to the server as fixed-width 556-character messages through a
' socket proxy. The send routines and their callbacks coordinate through the shared _IsProcessing
' flag, and both read _booPONumEntered and _SetPONumber. Changes in the function, queue, age and
' requestor combo boxes rebuild _dvHRWFQueue from _dtHRWFQueue, rebind the grid to it and call
' UnderlineValues.
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.GLDSYSLocal
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.WCFServices.Wrappers.MarshallerObjects
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay
Imports TELTANORNetRestClients.DTO.HRSPay.Hrrq

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

    ''' <summary>
    ''' Builds the PO type and buyer tables in two separate Try blocks, so a failure in the first
    ''' does not stop the second. Each completion flag is set after its Try block, so it becomes
    ''' True even when the fill threw part way.
    ''' </summary>
    Private Sub LoadMFIntoDataSet()
        Try
            'Load PO Type into dataset
            Dim dtPOType As DataTable
            dtPOType = _dtM_PO_Type

            dtPOType.Clear()
            ' The table must not yet have these columns. If 'PotType' already exists, Columns.Add
            ' throws, and the empty catch skips the fill, leaving the table cleared with no rows.
            dtPOType.Columns.Add("PotType", Type.GetType("System.String"))
            dtPOType.Columns.Add("PotDesc", Type.GetType("System.String"))
            dtPOType.Columns.Add("Description", Type.GetType("System.String"))

            ' Makes string comparisons in this table's Select, filter and sort expressions
            ' case-sensitive.
            dtPOType.CaseSensitive = True
            Dim drM_PO_Type As DataRow = dtPOType.NewRow

            ' An all-blank row goes in at index 0, ahead of every dictionary row.
            drM_PO_Type.Item("PotType") = ""
            drM_PO_Type.Item("PotDesc") = ""
            drM_PO_Type.Item("Description") = ""
            dtPOType.Rows.Add(drM_PO_Type)
            If _POTypeDictionary IsNot Nothing Then
                Dim minfo As New M_PO_TYPE
                For Each minfo In _POTypeDictionary.Values
                    ' Only entries whose PotDist matches the user's district are copied. Entries
                    ' for other districts are left out.
                    If minfo.PotDist = TELTANORClass.UserDiNo Then
                        drM_PO_Type = dtPOType.NewRow
                        drM_PO_Type.Item("PotType") = minfo.PotType
                        drM_PO_Type.Item("PotDesc") = minfo.PotDesc
                        ' Description joins code and text, e.g. PotType "S" with PotDesc "Stock"
                        ' gives "S - Stock".
                        drM_PO_Type.Item("Description") = minfo.PotType & " - " & minfo.PotDesc
                        dtPOType.Rows.Add(drM_PO_Type)
                    End If
                Next
            End If


            dtPOType = Nothing

        Catch ex As Exception
        End Try
        booM_PO_Type = True

        'Load buyers into Dataset
        Try
            Dim dtBuyerList As DataTable
            dtBuyerList = _dtM_Buyer_Master

            dtBuyerList.Clear()
            dtBuyerList.Columns.Add("BuyBuyer", Type.GetType("System.String"))
            dtBuyerList.Columns.Add("BuyName", Type.GetType("System.String"))
            dtBuyerList.Columns.Add("Description", Type.GetType("System.String"))

            dtBuyerList.CaseSensitive = True
            Dim drM_Buyer_Master As DataRow = dtBuyerList.NewRow

            drM_Buyer_Master.Item("BuyBuyer") = ""
            drM_Buyer_Master.Item("BuyName") = ""
            drM_Buyer_Master.Item("Description") = ""
            dtBuyerList.Rows.Add(drM_Buyer_Master)
            If _BuyerCodeDictionary IsNot Nothing Then
                Dim minfo As New M_BUYER_MASTER
                For Each minfo In _BuyerCodeDictionary.Values
                    ' As with PO types, only buyers whose BuyDist equals the user's district get a
                    ' row.
                    If minfo.BuyDist = TELTANORClass.UserDiNo Then
                        drM_Buyer_Master = dtBuyerList.NewRow
                        drM_Buyer_Master.Item("BuyBuyer") = minfo.BuyBuyer
                        drM_Buyer_Master.Item("BuyName") = minfo.BuyName
                        ' The code is padded to four characters so descriptions line up: "JD" with
                        ' "Smith" gives "JD   - Smith". A code longer than four characters is not
                        ' cut.
                        drM_Buyer_Master.Item("Description") = minfo.BuyBuyer.PadRight(4, " "c) & " - " & minfo.BuyName
                        dtBuyerList.Rows.Add(drM_Buyer_Master)
                    End If
                Next
            End If

            dtBuyerList = Nothing
        Catch ex As Exception
        End Try
        booM_Buyer_Master = True

    End Sub

    ''' <summary>
    ''' Makes one synchronous web call per grid row. It only ever writes "Yes", so a row with no
    ''' commented history keeps whatever CHRWFAppNotes already held.
    ''' </summary>
    Private Sub GetHRWFReqHistory()
        For i As Integer = 0 To Me.grdHRWFQueueResults.RowCount - 1
            Dim strError As String = ""
            Dim listOfRecords As List(Of HRRQRoutingHistoryDto) = Nothing
            ' The route uses the district, the four-digit year from getFullYear and the
            ' requisition number as an integer, so "000001234" is sent as 1234.
            Dim recordsReceived As Boolean = New WebApiSyncCalls(Of HRRQRoutingHistoryDto)().GetListOfRecords($"/HrrqAppRoute/RoutingHistory/{TELTANORClass.UserDiNo}/{getFullYear(TELTANORClass.UserYear)}/{Convert.ToInt32(Me.grdHRWFQueueResults(CHRWFReqNo, i).Value)}", listOfRecords, strError)
            Dim colHRRQRoutingHistoryDtos = listOfRecords
            ' A failed call only shows its error in the status bar. The loop carries on with the
            ' next row.
            If Not recordsReceived Then DisplayStatus(strError)
            If colHRRQRoutingHistoryDtos IsNot Nothing Then
                For Each historyEntry As HRRQRoutingHistoryDto In colHRRQRoutingHistoryDtos
                    ' One history entry with at least one comment is enough to flag the row. Later
                    ' entries just set "Yes" again.
                    If historyEntry.HRRQRoutingHistComments.Count > 0 Then
                        Me.grdHRWFQueueResults(CHRWFAppNotes, i).Value = "Yes"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each grid row, asks the HR text service for WFNP text on that requisition and writes
    ''' "Yes" or "No" into the notes column. The flag is set once all rows are done.
    ''' </summary>
    Private Sub GetHRNotes()
        For ctr As Integer = 0 To Me.grdHRWFQueueResults.RowCount - 1
            Dim strError As String = ""
            Dim listOfRecords As List(Of HRRQHrTextRequestsDto) = Nothing
            ' Unlike the history call, the requisition number is sent as text left-padded with
            ' zeros to nine digits, so "1234" becomes "000001234".
            Dim recordsReceived As Boolean = New WebApiSyncCalls(Of HRRQHrTextRequestsDto)().GetListOfRecords($"/HrrqHRText/{TELTANORClass.UserDiNo}/{CType(Me.grdHRWFQueueResults(CHRWFReqNo, ctr).Value, String).PadLeft(9, "0"c)}/WFNP", listOfRecords, strError)
            Dim colHRText = listOfRecords
            If Not recordsReceived Then DisplayStatus(strError)
            ' An empty or Nothing result, including one from a failed call, shows as "No".
            If colHRText Is Nothing OrElse colHRText.Count = 0 Then
                Me.grdHRWFQueueResults(CHRWFReqNotes, ctr).Value = "No"
            Else
                Me.grdHRWFQueueResults(CHRWFReqNotes, ctr).Value = "Yes"
            End If
        Next
        _BackgroundNOtesReceived = True
    End Sub

    ''' <summary>
    ''' Looks up stored attachments for each row, picking the attachment category from the row's
    ''' function type code. It sets _BackgroundAttReceived once every row is done.
    ''' </summary>
    Private Sub GetAttachments()
        For i As Integer = 0 To Me.grdHRWFQueueResults.RowCount - 1
            Dim strReqNo As String = Me.grdHRWFQueueResults(CHRWFReqNo, i).Value.ToString
            Dim strFunctionType As String = Me.grdHRWFQueueResults(CHRWFFunctionType, i).Value.ToString
            Dim strDistrict As String = TELTANORClass.UserDiNo
            ' The year comes from the row's own "Year" column, not from the user's year, so rows
            ' from different years are looked up separately.
            Dim strYear As String = Me.grdHRWFQueueResults("Year", i).Value.ToString
            Dim attachDocType As AttachmentDocType
            ' Only the three codes listed pick a category. Any other function type leaves
            ' attachDocType at the enum's default value.
            Select Case strFunctionType
                Case "001001"
                    attachDocType = AttachmentDocType.HrClassAttachments
                Case "001002"
                    attachDocType = AttachmentDocType.HrPayRateAttachments
                Case "001003"
                    attachDocType = AttachmentDocType.HrActlCostAttachments
            End Select
            Dim oData As AttachmentLookupdata = AttachmentsManager.GetAttachmentsList(attachDocType, strDistrict, strYear, strReqNo)
            ' "Yes" when the first table of the returned data set has at least one row, otherwise
            ' "No".
            Me.grdHRWFQueueResults(CHRWFAttachments, i).Value = If(oData.Attachment_DataSet.Tables(0).Rows.Count > 0, "Yes", "No")
        Next
        _BackgroundAttReceived = True
    End Sub

    ''' <summary>
    ''' Returns True when the requisition has accounts, when the can-approve flag in column 20 is
    ''' set, or when the first legend entry reads exactly "1 - Implied User" after trimming. In
    ''' every other case the user is told and False is returned.
    ''' </summary>
    Private Function CanApproveThisReq() As Boolean

        'Check the WO accts flag, if set then check the legend
        ' and only allow user to override if the sequence number is 1
        Dim booWithoutAccts As Boolean = False
        Try
            ' If the cell can't be read or converted, the empty catch leaves the flag False, which
            ' leads to approval being allowed.
            booWithoutAccts = _
              CBool(Me.grdQueueResults.GetCellValue(CReqWithoutAccts, Me.grdQueueResults.RowIndex))
        Catch ex As Exception

        End Try


        'Check if the WO accts flag is set in the M_Document_Types. If it
        ' is Then Do Not Allow the user to Override.
        If booWithoutAccts = False Then
            Return True

        Else
            Dim booCanApproveWOAccts As Boolean = False
            Try
                booCanApproveWOAccts = _
                  CBool(Me.grdQueueResults.GetCellValue(CCanApproveWOAccts, Me.grdQueueResults.RowIndex))
            Catch ex As Exception

            End Try
            ' Column CCanApproveWOAccts lets the requisition through even though it has no
            ' accounts.
            If booCanApproveWOAccts = True Then
                Return True
            End If

            'Check if the sequence # is #1
            Dim strSeqName As String = ""
            Try
                ' If _QueueLegend has no first entry or its fields are Nothing, the catch leaves
                ' strSeqName empty, so the check below fails and the message is shown.
                strSeqName = _QueueLegend(0).SequenceNumber.Trim & " - " & _QueueLegend(0).Name.Trim

            Catch ex As Exception

            End Try

            ' The comparison is exact and case-sensitive after trimming. " 1 " with "Implied User"
            ' passes, but "01 - Implied User" does not.
            If strSeqName.Trim = "1 - Implied User" Then
                Return True
            Else
                MsgBox("You cannot approve a requisition without acconts.")
                Return False
            End If

        End If


    End Function

    ''' <summary>
    ''' Builds the approval message for the selected queue row, waits until no other server request
    ''' is running, registers the callbacks and sends command 03/06 on the supplied socket. It then
    ''' pumps messages until _IsProcessing is cleared. Nothing in this method clears it.
    ''' </summary>
    Protected Friend Function GetReqApproval(ByRef SearchSocket As TELTANORSocketProxy) As String()

        'Assign values to objects.
        Dim strArray As String() = Nothing

        Dim strMessage As String = ""
        Try

            ' The message is a fixed-width, 556-character space-filled buffer. The Mid statements
            ' below overwrite fields in place without changing its length.
            strMessage = strMessage.PadRight(556, " "c)
            'Based on requisition number, fill string with data needed for processing.
            Mid(strMessage, 1, 18) = CType(Me.grdQueueResults(CRoutingSeqSuf, Me.grdQueueResults.RowIndex).Value, String).PadRight(18, " "c)
            Mid(strMessage, 19, 1) = CType(Me.grdQueueResults(CPOAssignFlag, Me.grdQueueResults.RowIndex).Value, String).PadRight(1, " "c)

            ' The PO number is sent only once. The flag is reset here, so a later send carries no
            ' PO number unless one is entered again.
            If _booPONumEntered = True Then
                Mid(strMessage, 28, 1) = "Y"
                Mid(strMessage, 29, 6) = _SetPONumber
                _booPONumEntered = False
            End If
            ' Approve with note (frmReqNotes): 37-536 the comment lines, 10 of 50 characters.
            Mid(strMessage, 37, 500) = _ReqApprovalComments

        Catch ex As Exception

        End Try

        ' Waits for any earlier server request to finish before claiming _IsProcessing for this
        ' one. DoEvents keeps the form processing messages while it waits.
        Do While _IsProcessing
            Application.DoEvents()
        Loop
        _IsProcessing = True
        'Set it up to where the TELTANORServer will send back the record while asyncronous.
        GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        GLSCB.ResetRecords()
        GLSCB.SuppressStatus = False

        DisplayStatus("Registering Callback Delegate..")
        'Here we assign the callback NotifyProcessCommand event to our callback delegate function.
        AddHandler GLSCB.NotifyProcessCommand, _
                     New MySocketCallBack.NotifyProcessCommandEventHandler(AddressOf ProcessDatabaseReturn)

        'Here we assign the callback NotifyServerTimeout event to our callback delegate function.
        AddHandler GLSCB.NotifyServerTimeout, _
                      New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)

        DisplayStatus("Sending query to server..")
        'Variable receiving socket to be used is passed into this function
        _SearchSocket = SearchSocket
        ' The task and command objects are stored on the socket before SendCommand gets them back
        ' as arguments. The "06" here is the only command field that differs from GetPONumber's
        ' "13".
        With _SearchSocket
            'Create TaskInfo object
            .TaskInfo = New ServerTaskInfo("GLD", "GLPXCM", _
                                           "GENERAL")
            'Create CommandInfo object
            .CommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, _
                                           "03", "06", "00", "N", strMessage)

            'Send the command to the server
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        DisplayStatus("Query sent waiting for server..")
        '**************NOTE**************
        'We now enter the outter realms of multi-threading! DO NOT EVER make this Loop 
        'run in its own thread by calling it within another thread. (Added v1.0.0.1)
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        DisplayStatus("")
        ' strArray is never assigned in this method, so the caller receives Nothing.
        Return strArray
    End Function

    ''' <summary>
    ''' Follows the same send-and-wait steps as GetReqApproval, but takes the sequence suffix and
    ''' referred flag from the queue properties. It sends command 03/13 with a two-character sort
    ''' field instead of comments.
    ''' </summary>
    Protected Friend Function GetPONumber(ByRef SearchSocket As TELTANORSocketProxy) As String()

        'Assign values to objects.
        Dim strArray As String() = Nothing

        Dim strMessage As String = ""
        Try

            strMessage = strMessage.PadRight(556, " "c)
            'Based on requisition number, fill string with data needed for processing.
            Mid(strMessage, 1, 18) = QueueSelectedSeqSuf.PadRight(18, " "c)
            Mid(strMessage, 19, 1) = QueueReqReferredFlag.PadRight(1, " "c)

            If _booPONumEntered = True Then
                Mid(strMessage, 28, 1) = "Y"
                Mid(strMessage, 29, 6) = _SetPONumber
                _booPONumEntered = False
            End If

            'Add the sort
            Mid(strMessage, 35, 2) = "00"
        Catch ex As Exception

        End Try

        ' Same wait-then-claim step as in GetReqApproval, so the two commands never overlap on
        ' _IsProcessing.
        Do While _IsProcessing
            Application.DoEvents()
        Loop
        _IsProcessing = True
        'Set it up to where the TELTANORServer will send back the record while asyncronous.
        GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        GLSCB.ResetRecords()
        GLSCB.SuppressStatus = False

        DisplayStatus("Registering Callback Delegate..")
        'Here we assign the callback NotifyProcessCommand event to our callback delegate function.
        AddHandler GLSCB.NotifyProcessCommand, _
                     New MySocketCallBack.NotifyProcessCommandEventHandler(AddressOf ProcessDatabaseReturn)

        'Here we assign the callback NotifyServerTimeout event to our callback delegate function.
        AddHandler GLSCB.NotifyServerTimeout, _
                      New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)

        DisplayStatus("Sending update to server..")
        'Variable receiving socket to be used is passed into this function
        _SearchSocket = SearchSocket
        With _SearchSocket
            'Create TaskInfo object
            .TaskInfo = New ServerTaskInfo("GLD", "GLPXCM", _
                                           "GENERAL")
            'Create CommandInfo object
            .CommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, _
                                           "03", "13", "00", "N", strMessage)

            'Send the command to the server
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        DisplayStatus("Update sent waiting for server..")
        '**************NOTE**************
        'We now enter the outter realms of multi-threading! DO NOT EVER make this Loop 
        'run in its own thread by calling it within another thread. (Added v1.0.0.1)
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        DisplayStatus("")
        Return strArray
    End Function

    ''' <summary>
    ''' Opens the HR settings form, passing this form to ShowForm.
    ''' </summary>
    Private Sub mnuHRQueueSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHRQueueSettings.Click

        Dim frmRQueueRangeBoxes As New frmHRSettings()
        frmRQueueRangeBoxes.ShowForm(Me)
    End Sub

    ''' <summary>
    ''' Each filter combo handler rebuilds the whole filter from all four combos, not only the one
    ''' that changed. Errors are swallowed, so a failed rebuild leaves the grid as it was.
    ''' </summary>
    Private Sub qcmbfunction_SelectedValueChanged(sender As Object, e As EventArgs) Handles qcmbFunction.SelectedValueChanged
        Try
            Me.ApplyFilters()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub qcmbQueue_SelectedValueChanged(sender As Object, e As EventArgs) Handles qcmbQueue.SelectedValueChanged
        Try
            Me.ApplyFilters()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub qcmbMode_SelectedValueChanged(sender As Object, e As EventArgs) Handles qcmbMode.SelectedValueChanged
        Try
            ' An empty mode shows the Yes/No extra-data column, "X" shows the full extra data, and
            ' "C" hides both and shows every column from index 22 on. Any other value leaves the
            ' columns as they are.
            Dim strMode As String = qcmbMode.SelectedValue.ToString()
            Select Case strMode
                Case String.Empty
                    ' Mode changes only alter column visibility. They do not call ApplyFilters, so
                    ' the rows shown stay the same.
                    grdHRWFQueueResults.Columns.Item(CHRWFExtraDataYesNo).Visible = True
                    grdHRWFQueueResults.Columns.Item(CHRWFExtraData).Visible = False
                    For i As Integer = 22 To grdHRWFQueueResults.Columns.Count - 1
                        grdHRWFQueueResults.Columns.Item(i).Visible = False
                    Next
                Case "X"
                    grdHRWFQueueResults.Columns.Item(CHRWFExtraData).Visible = True
                    grdHRWFQueueResults.Columns.Item(CHRWFExtraDataYesNo).Visible = False
                    For i As Integer = 22 To grdHRWFQueueResults.Columns.Count - 1
                        grdHRWFQueueResults.Columns.Item(i).Visible = False
                    Next
                Case "C"
                    grdHRWFQueueResults.Columns.Item(CHRWFExtraData).Visible = False
                    grdHRWFQueueResults.Columns.Item(CHRWFExtraDataYesNo).Visible = False
                    For i As Integer = 22 To grdHRWFQueueResults.Columns.Count - 1
                        grdHRWFQueueResults.Columns.Item(i).Visible = True
                    Next
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub qcmbAge_SelectedValueChanged(sender As Object, e As EventArgs) Handles qcmbAge.SelectedValueChanged
        Try
            Me.ApplyFilters()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub qcmbRequestor_SelectedValueChanged(sender As Object, e As EventArgs) Handles qcmbRequestor.SelectedValueChanged
        Try
            Me.ApplyFilters()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one filter expression by joining the function, age, requestor and queue conditions
    ''' with AND, skipping any that are empty. It then rebinds the grid to a new view over
    ''' _dtHRWFQueue. The return value is always an empty string.
    ''' </summary>
    Private Function ApplyFilters() As String
        Dim FilterString As String = ""

        ' Before a combo's ValueMember is set, SelectedValue returns the row object itself, whose
        ' text is "System.Data.DataRowView". That case is skipped like an unset combo.
        If qcmbFunction.SelectedValue IsNot Nothing AndAlso _
            qcmbFunction.SelectedValue.ToString() <> "System.Data.DataRowView" Then
            Select Case qcmbFunction.SelectedValue.ToString()
                Case ""
                    FilterString = ""
                Case Else
                    ' An empty function choice leaves the filter blank. Otherwise the expression
                    ' becomes, for example, FunctionID = '001002'.
                    FilterString = "FunctionID = '" & qcmbFunction.SelectedValue.ToString() & "'"
            End Select

        End If

        If qcmbAge.SelectedValue IsNot Nothing AndAlso _
              qcmbAge.SelectedValue.ToString() <> "System.Data.DataRowView" Then
            Dim FilterStringAge As String = ""

            Dim TodayDateCode As Integer = 0
            Select Case qcmbAge.SelectedValue.ToString
                Case "1" ' TODAY
                    ' Today's date is turned into text with the current culture and compared as a
                    ' date inside the DataView expression.
                    FilterStringAge = "QueueDate = '" & Date.Today & "'"
                    ' These views built for a single age case are replaced by the view created at
                    ' the end from the combined filter.
                    _dvHRWFQueue = New DataView(_dtHRWFQueue, FilterStringAge, Nothing, DataViewRowState.CurrentRows)
                Case "2" ' OLDER THAN TODAY
                    FilterStringAge = "QueueDate < '" & Date.Today & "'"
                    _dvHRWFQueue = New DataView(_dtHRWFQueue, FilterStringAge, Nothing, DataViewRowState.CurrentRows)
                ' Cases 3 through 6 differ only in which _HRQueueDateRanges entry they read.
                Case "3"
                    ' Age choices 3 to 6 read _HRQueueDateRanges entries 2 to 5: queued from
                    ' RangeFrom to RangeTo days ago, both included. For example, 8 and 30 give
                    ' Date.Today.AddDays(-30) to Date.Today.AddDays(-8). A non-numeric RangeTo
                    ' gives -999 days.
                    If IsNumeric(_HRQueueDateRanges(2).RangeFrom) Then
                        ' This value is overwritten two lines down. The upper date bound below
                        ' comes from Val of RangeFrom, so a non-numeric RangeFrom gives Val 0,
                        ' which means today.
                        TodayDateCode = CInt(_HRQueueDateRanges(2).RangeFrom)
                    Else
                        TodayDateCode = 0
                    End If
                    If IsNumeric(_HRQueueDateRanges(2).RangeTo) Then
                        TodayDateCode = CInt(_HRQueueDateRanges(2).RangeTo) * -1
                    Else
                        TodayDateCode = -999
                    End If
                    FilterStringAge = "QueueDate >= '" & Date.Today.AddDays(TodayDateCode) & "' AND QueueDate <= '" & Date.Today.AddDays(-Val(_HRQueueDateRanges(2).RangeFrom)) & "'"
                    _dvHRWFQueue = New DataView(_dtHRWFQueue, FilterStringAge, Nothing, DataViewRowState.CurrentRows)
                ' Reads range entry 3, worked out the same way as case 3.
                Case "4"
                    If IsNumeric(_HRQueueDateRanges(3).RangeFrom) Then
                        TodayDateCode = CInt(_HRQueueDateRanges(3).RangeFrom)
                    Else
                        TodayDateCode = 0
                    End If
                    If IsNumeric(_HRQueueDateRanges(3).RangeTo) Then
                        TodayDateCode = CInt(_HRQueueDateRanges(3).RangeTo) * -1
                    Else
                        TodayDateCode = -999
                    End If
                    FilterStringAge = "QueueDate >= '" & Date.Today.AddDays(TodayDateCode) & "' AND QueueDate <= '" & Date.Today.AddDays(-Val(_HRQueueDateRanges(3).RangeFrom)) & "'"
                    _dvHRWFQueue = New DataView(_dtHRWFQueue, FilterStringAge, Nothing, DataViewRowState.CurrentRows)
                ' Reads range entry 4, worked out the same way as case 3.
                Case "5"
                    If IsNumeric(_HRQueueDateRanges(4).RangeFrom) Then
                        TodayDateCode = CInt(_HRQueueDateRanges(4).RangeFrom)
                    Else
                        TodayDateCode = 0
                    End If
                    If IsNumeric(_HRQueueDateRanges(4).RangeTo) Then
                        TodayDateCode = CInt(_HRQueueDateRanges(4).RangeTo) * -1
                    Else
                        TodayDateCode = -999
                    End If
                    FilterStringAge = "QueueDate >= '" & Date.Today.AddDays(TodayDateCode) & "' AND QueueDate <= '" & Date.Today.AddDays(-Val(_HRQueueDateRanges(4).RangeFrom)) & "'"
                    _dvHRWFQueue = New DataView(_dtHRWFQueue, FilterStringAge, Nothing, DataViewRowState.CurrentRows)
                ' Reads range entry 5, worked out the same way as case 3.
                Case "6"
                    If IsNumeric(_HRQueueDateRanges(5).RangeFrom) Then
                        TodayDateCode = CInt(_HRQueueDateRanges(5).RangeFrom)
                    Else
                        TodayDateCode = 0
                    End If
                    If IsNumeric(_HRQueueDateRanges(5).RangeTo) Then
                        TodayDateCode = CInt(_HRQueueDateRanges(5).RangeTo) * -1
                    Else
                        TodayDateCode = -999
                    End If
                    FilterStringAge = "QueueDate >= '" & Date.Today.AddDays(TodayDateCode) & "' AND QueueDate <= '" & Date.Today.AddDays(-Val(_HRQueueDateRanges(5).RangeFrom)) & "'"
                    _dvHRWFQueue = New DataView(_dtHRWFQueue, FilterStringAge, Nothing, DataViewRowState.CurrentRows)


            End Select
            ' An age value outside 1-6 leaves FilterStringAge empty, so age adds no condition.
            If FilterStringAge <> "" Then
                If FilterString = "" Then
                    FilterString = FilterStringAge
                Else
                    FilterString = FilterString & " AND " & FilterStringAge
                End If
            End If
        End If
        ' Filter by Requestor
        Dim FilterStringRequestor As String = ""
        If qcmbRequestor.SelectedValue IsNot Nothing AndAlso _
                qcmbRequestor.SelectedValue.ToString() <> "System.Data.DataRowView" Then
            ' An empty requestor choice adds nothing. Otherwise it adds RequestID = '<value>',
            ' ANDed onto what has been built so far.
            Select Case qcmbRequestor.SelectedValue.ToString()
                Case ""
                Case Else
                    FilterStringRequestor = "RequestID = '" & qcmbRequestor.SelectedValue.ToString() & "'"
            End Select
            If FilterStringRequestor <> "" Then
                If FilterString = "" Then
                    FilterString = FilterStringRequestor
                Else
                    FilterString = FilterString & " AND " & FilterStringRequestor
                End If
            End If
        End If

        ' Filter By Queue Name
        Dim FilterStringQueueName As String = ""
        If qcmbQueue.SelectedValue IsNot Nothing AndAlso _
                qcmbQueue.SelectedValue.ToString() <> "System.Data.DataRowView" Then
            ' Works the same way as the requestor filter, matching the QueueName column.
            Select Case qcmbQueue.SelectedValue.ToString()
                Case ""
                Case Else
                    FilterStringQueueName = "QueueName = '" & qcmbQueue.SelectedValue.ToString() & "'"
            End Select
            If FilterStringQueueName <> "" Then
                If FilterString = "" Then
                    FilterString = FilterStringQueueName
                Else
                    FilterString = FilterString & " AND " & FilterStringQueueName
                End If
            End If
        End If
        ' An empty FilterString gives an unfiltered view that shows every current row of
        ' _dtHRWFQueue.
        _dvHRWFQueue = New DataView(_dtHRWFQueue, FilterString, Nothing, DataViewRowState.CurrentRows)
        ' With AutoGenerateColumns off, rebinding keeps the grid's designed columns instead of
        ' creating new ones from the view.
        Me.grdHRWFQueueResults.AutoGenerateColumns = False
        Me.grdHRWFQueueResults.DataSource = _dvHRWFQueue
        ' Called after each rebind because the new data source resets the grid's cells.
        UnderlineValues()
        Return ""
    End Function
End Class

' Loads the main form and builds the HR workflow queue screen. frmMain_Load reads district and
' security records, closes the form when GetUsersecurity grants neither queue tab, then sets up
' the display. After that it runs BuildDatatables, GetCurrentUser and GetHRWFQueue in that order.
' They share the form-level tables _dtHRWFQueue, _dtfunction, _dtrequestor, _dtqueue, _dtmode and
' _dtage, as well as _HRWFUsers and CurrentUser. GetHRWFQueue depends on all of them: it fills the
' queue table from a REST call, adds one column per named request-data field, and grows the filter
' lists. The two MouseDown handlers clear each row's check box and post the row selection to run
' after the click.
Imports QSSNETBase.TELTANORClass
Imports QSSNETBase.TELTANORGlobal
Imports QSSNETControls
Imports MideNor.constFilterType
Imports QSSNETShared
Imports QSSNETShared.TELTANORClasses
Imports QSSNETShared.TELTANORFunctions
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay
Imports TELTANORNetRestClients.DTO.HRSPay.Hrrq

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

#Region "Event Handlers"

    ''' <summary>
    ''' The order matters. The access check runs before any screen setup. BuildDatatables has to
    ''' come before the HR queue load, because GetHRWFQueue adds rows to _dtHRWFQueue and reads
    ''' qcmbMode, which BuildDatatables binds. GetCurrentUser has to come before GetHRWFQueue, which
    ''' uses CurrentUser.UserId in its URL and looks up requester names in _HRWFUsers.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Fetched first from UserDiNo and UserYear, before any security call.
        CurrentDistRecord = GlobalServerCalls.GetDistrictRecord(UserDiNo, UserYear)

        ' Security for the same module pair is requested here and then retrieved on the next line.
        QSSXDSProxy.SecurityRequestForModule("QPERSONNEL", "QMNGT")
        QSSXDSProxy.SecurityRetrieveForModule("QPERSONNEL", "QMNGT", False, True)
        DIYRPOXDSecurity = GlobalServerCalls.GetDIYRPOXDRecord(UserDiNo, UserYear, EntryPoint.GLSocketProxy)

        ' The queue year starts as the user's own year.
        _QueueCurrentYear = UserYear

        GlobalServerCalls.CanSwitchProfile(EntryPoint.GLSocketProxy, 1)

        RoutingStatus()

        ' booRoutingSuperuser is read only after RoutingStatus has run just above. Queue records
        ' are fetched only when it is set.
        If booRoutingSuperuser Then
            GetQueueRecords()
        End If


        ' GetUsersecurity returns False only when both the request tab and the HR tab were
        ' removed. In that case the form closes and none of the setup below runs. CloseProgress is
        ' called on both paths.
        If Not GetUsersecurity() Then
            MsgBox("You do not have security access to this application.")
            CloseProgress()
            Me.Close()
            Exit Sub
        End If

        CloseProgress()

        setUpStatusStrips()
        setupFormCaption()
        SetFormDisplayStatus(Me, "Application initialized")
        ' Lets the status message paint before the rest of the setup below runs.
        System.Windows.Forms.Application.DoEvents()
        SetupIcons()
        LoadSettings()

        _POQuickViewInfo.Initialize(POQuickPeakSettings)
        Panel1.BringToFront()
        RegisterEventDelegates()
        EnableDisableFields()
        ' Saved grid files go to the temp folder under the user data path.
        grdQueueResults.FileSaveLocation = TELTANORPathDataQCCUser & "\temp\"

        ' Must stay ahead of the HR queue load. GetHRWFQueue needs the table schemas, the "All"
        ' rows and the bound mode combo that this call creates.
        BuildDatatables()
        FormatMainGrid()

        ' The request queue is loaded only when queue management is enabled for the user.
        ' _booLoadingGrid is set before LoadGridReqQueue runs.
        If _USERSEC_GUIPURCH.QueueManagementEnabled = True Then
            getQueueData(EntryPoint.GLSocketProxy)
            getLegendData(EntryPoint.GLSocketProxy)
            _booLoadingGrid = True
            LoadGridReqQueue(True)
        End If
        ' Scroll bars stay off while the HR queue is filled and are turned back on once loading
        ' ends.
        grdHRWFQueueResults.ScrollBars = ScrollBars.None
        HasHRAccess = AttachmentsManager.GetAttachmentAccessForModule(HRNoteType).HasAccess
        ' _IsBusy is True only while the user and HR queue calls run.
        _IsBusy = True
        GetCurrentUser()

        ' GetHRWFQueue builds its URL from CurrentUser.UserId, so it runs only when a user was
        ' found.
        If Not CurrentUser Is Nothing Then
            GetHRWFQueue()
        End If
        _IsBusy = False
        ' The background worker starts only after both queues and the menus are set up.
        StartBackgroundWorker()
        EnableDisableMenuOptions()
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        SetFormDisplayStatus(Me, "")
        grdHRWFQueueResults.ScrollBars = ScrollBars.Both
        GlobalServerCalls.CallForTreeNodes()
    End Sub
#End Region

#Region "HR Workflow"

    ''' <summary>
    ''' Fetches the district's HR workflow queues from "/hrwfqueues/{UserDiNo}" and writes a count
    ''' or error message to the status strip.
    ''' </summary>
    Public Function GetHRWFQueueList() As String

        Dim errMsg = ""
        Dim queues As List(Of HrwfQueueDto) = Nothing
        Dim restCalls As New WebApiSyncCalls(Of HrwfQueueDto)()
        Dim success = restCalls.GetListOfRecords($"/hrwfqueues/{UserDiNo}", queues, errMsg)

        ' _HRWFQueues gets whatever the call left in queues, before success is checked. The return
        ' value is always "".
        _HRWFQueues = queues

        ' For example, 3 queues returned gives "3 record(s) found."
        If success Then
            If queues.Count > 0 Then
                DisplayStatus($"{queues.Count} record(s) found.")
            Else
                DisplayStatus($"No records found.")
            End If
        Else
            DisplayStatus(errMsg)
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Fetches every HR workflow user in the district into _HRWFUsers, which GetHRWFQueue uses to
    ''' turn requester IDs into names. It then picks the user whose UserId equals UserXrefNo. If no
    ''' user matches, CurrentUser keeps the value it had before. The return value is "" on every
    ''' path.
    ''' </summary>
    Private Function GetCurrentUser() As String
        Dim errMsg = ""
        Dim users As List(Of HrwfUserDto) = Nothing
        Dim restCalls As New WebApiSyncCalls(Of HrwfUserDto)()
        Dim success = restCalls.GetListOfRecords($"/hrwfusers/{UserDiNo}", users, errMsg)

        ' As in GetHRWFQueueList, the list is stored before success is checked.
        _HRWFUsers = users

        If success Then
            If users.Count > 0 Then
                DisplayStatus($"{users.Count} record(s) found.")
            Else
                DisplayStatus($"No records found.")
            End If
        Else
            DisplayStatus(errMsg)
        End If

        ' The first matching user wins, and the method returns as soon as it finds one.
        For Each row In _HRWFUsers
            If row.UserId = UserXrefNo Then
                CurrentUser = row
                Return ""
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Creates the table schemas and filter lists used by GetHRWFQueue and binds the mode and age
    ''' combos. The queue table gets its 23 fixed columns only while it has none, so a later call
    ''' keeps the schema, including any request-data field columns added since.
    ''' </summary>
    Private Function BuildDatatables() As String
        Dim newRow As DataRow

        With _dtHRWFQueue
            If .Columns.Count = 0 Then
                .Columns.Add(CHRWFCheckBox, System.Type.GetType("System.Boolean"))
                .Columns.Add(CHRWFSeq)
                .Columns.Add(CHRWFSeries)
                .Columns.Add(CHRWFSuffix)
                .Columns.Add(CHRWFReqNo)
                .Columns.Add(CHRWFReqDesc)
                .Columns.Add(CHRWFFunctionID)
                .Columns.Add(CHRWFFunctionDesc)
                .Columns.Add(CHRWFFunctionType)
                .Columns.Add(CHRWFRefNode)
                .Columns.Add(CHRWFRef)
                .Columns.Add(CHRWFReqDate, System.Type.GetType("System.DateTime"))
                .Columns.Add(CHRWFReqID)
                .Columns.Add(CHRWFQueue)
                .Columns.Add(CHRWFQueueDate, System.Type.GetType("System.DateTime"))
                .Columns.Add("DiNo")
                .Columns.Add("Year")
                .Columns.Add(CHRWFAppNotes)
                .Columns.Add(CHRWFReqNotes)
                .Columns.Add(CHRWFExtraData)
                .Columns.Add(CHRWFExtraDataYesNo)
                .Columns.Add(CHRWFAttachments)
                .Columns.Add(CHRWFEndofRoute)
            End If
        End With
        ' The view is rebuilt over the table here and again after every queue load.
        _dvHRWFQueue = New DataView(_dtHRWFQueue)

        With _dtHRWFFieldData
            .Columns.Add(CHRWFReqID)
            .Columns.Add("Field Name")
            .Columns.Add("Value")
        End With

        ' Clone copies only the schema, so these four tables are cloned before the "All" row is
        ' added. Each clone starts empty and gets its own first row below.
        With _dtfunction
            .Columns.Add("Value")
            .Columns.Add("Desc")
            _dtmode = .Clone
            _dtage = .Clone
            _dtrequestor = .Clone
            _dtqueue = .Clone
            ' Each filter list opens with "All" holding the value "". The filter combos are later
            ' reset to "", which selects this row.
            newRow = .NewRow
            newRow("Desc") = "All"
            newRow("Value") = ""
            .Rows.Add(newRow)
        End With

        With _dtqueue
            newRow = .NewRow
            newRow("Desc") = "All"
            newRow("Value") = ""
            .Rows.Add(newRow)
        End With

        With _dtrequestor
            newRow = .NewRow
            newRow("Desc") = "All"
            newRow("Value") = ""
            .Rows.Add(newRow)
        End With

        ' These values drive the Select Case in GetHRWFQueue. "" shows only the None/Show column,
        ' "X" shows the raw request-data column, and "C" shows one column per field.
        With _dtmode
            newRow = .NewRow
            newRow("Value") = ""
            newRow("Desc") = "Show in Popup"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow("Value") = "X"
            newRow("Desc") = "Show in One Column"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow("Value") = "C"
            newRow("Desc") = "Show in Seperate Columns"
            .Rows.Add(newRow)
        End With

        qcmbMode.DataSource = _dtmode
        qcmbMode.DisplayMember = "Desc"
        qcmbMode.ValueMember = "Value"
        qcmbMode.SelectedValue = ""
        ' A saved, non-blank display setting replaces the default "" after trimming, for example "
        ' C " selects the per-column mode.
        If _strHRQueueDataDisplay <> "" Then
            qcmbMode.SelectedValue = Trim(_strHRQueueDataDisplay)
        End If

        ' "All" comes first, then one row for each enabled entry 0 to 5 of _HRQueueDateRanges,
        ' valued "1" to "6". Each value stays tied to its range index even when earlier ranges are
        ' off. For example, with only range 3 enabled the list is "" and "4".
        With _dtage
            newRow = .NewRow
            newRow("Value") = ""
            newRow("Desc") = "All"
            .Rows.Add(newRow)
            If _HRQueueDateRanges(0).RangeEnabled Then
                newRow = .NewRow
                newRow("Value") = "1"
                newRow("Desc") = "Today"
                .Rows.Add(newRow)
            End If
            If _HRQueueDateRanges(1).RangeEnabled Then
                newRow = .NewRow
                newRow("Value") = "2"
                newRow("Desc") = "Before Today"
                .Rows.Add(newRow)
            End If
            If _HRQueueDateRanges(2).RangeEnabled Then
                newRow = .NewRow
                newRow("Value") = "3"
                ' A blank description falls back to the bounds. For example, RangeFrom 30 and
                ' RangeTo 60 give "30 - 60 days old".
                If Trim(_HRQueueDateRanges(2).RangeDesc) <> "" Then
                    newRow("Desc") = Trim(_HRQueueDateRanges(2).RangeDesc)
                Else
                    newRow("Desc") = Trim(_HRQueueDateRanges(2).RangeFrom) & " - " & Trim(_HRQueueDateRanges(2).RangeTo) & " days old"
                End If
                .Rows.Add(newRow)
            End If
            If _HRQueueDateRanges(3).RangeEnabled Then
                newRow = .NewRow
                newRow("Value") = "4"
                If Trim(_HRQueueDateRanges(3).RangeDesc) <> "" Then
                    newRow("Desc") = Trim(_HRQueueDateRanges(3).RangeDesc)
                Else
                    newRow("Desc") = Trim(_HRQueueDateRanges(3).RangeFrom) & " - " & Trim(_HRQueueDateRanges(3).RangeTo) & " days old"
                End If
                .Rows.Add(newRow)
            End If
            If _HRQueueDateRanges(4).RangeEnabled Then
                newRow = .NewRow
                newRow("Value") = "5"
                If Trim(_HRQueueDateRanges(4).RangeDesc) <> "" Then
                    newRow("Desc") = Trim(_HRQueueDateRanges(4).RangeDesc)
                Else
                    newRow("Desc") = Trim(_HRQueueDateRanges(4).RangeFrom) & " - " & Trim(_HRQueueDateRanges(4).RangeTo) & " days old"
                End If
                .Rows.Add(newRow)
            End If
            If _HRQueueDateRanges(5).RangeEnabled Then
                newRow = .NewRow
                newRow("Value") = "6"
                If Trim(_HRQueueDateRanges(5).RangeDesc) <> "" Then
                    newRow("Desc") = Trim(_HRQueueDateRanges(5).RangeDesc)
                Else
                    newRow("Desc") = Trim(_HRQueueDateRanges(5).RangeFrom) & " - " & Trim(_HRQueueDateRanges(5).RangeTo) & " days old"
                End If
                .Rows.Add(newRow)
            End If
            qcmbAge.DataSource = _dtage
            qcmbAge.DisplayMember = "Desc"
            qcmbAge.ValueMember = "Value"
            qcmbAge.SelectedValue = ""
        End With

        ' Filled only while the table has no columns, so repeat calls leave it as it is. It holds
        ' four field rows (MOYR, DAYR, HRDY, BU) for each of the request IDs 14, 12, 13, 15 and
        ' 16, which makes 20 rows.
        If _dtHRWFRequestData.Columns.Count = 0 Then
            With _dtHRWFRequestData
                .Columns.Add(CHRWFReqID)
                .Columns.Add("Field Name")
                .Columns.Add("Value")

                newRow = .NewRow
                newRow(CHRWFReqID) = "14"
                newRow("Field Name") = "MOYR"
                newRow("Value") = "12.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "14"
                newRow("Field Name") = "DAYR"
                newRow("Value") = "262.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "14"
                newRow("Field Name") = "HRDY"
                newRow("Value") = "8.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "14"
                newRow("Field Name") = "BU"
                newRow("Value") = "CSEA"
                .Rows.Add(newRow)

                newRow = .NewRow
                newRow(CHRWFReqID) = "12"
                newRow("Field Name") = "MOYR"
                newRow("Value") = "12.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "12"
                newRow("Field Name") = "DAYR"
                newRow("Value") = "262.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "12"
                newRow("Field Name") = "HRDY"
                newRow("Value") = "8.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "12"
                newRow("Field Name") = "BU"
                newRow("Value") = "CSEA"
                .Rows.Add(newRow)

                newRow = .NewRow
                newRow(CHRWFReqID) = "13"
                newRow("Field Name") = "MOYR"
                newRow("Value") = "12.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "13"
                newRow("Field Name") = "DAYR"
                newRow("Value") = "262.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "13"
                newRow("Field Name") = "HRDY"
                newRow("Value") = "8.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "13"
                newRow("Field Name") = "BU"
                newRow("Value") = "CSEA"
                .Rows.Add(newRow)

                newRow = .NewRow
                newRow(CHRWFReqID) = "15"
                newRow("Field Name") = "MOYR"
                newRow("Value") = "12.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "15"
                newRow("Field Name") = "DAYR"
                newRow("Value") = "262.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "15"
                newRow("Field Name") = "HRDY"
                newRow("Value") = "8.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "15"
                newRow("Field Name") = "BU"
                newRow("Value") = "CSEA"
                .Rows.Add(newRow)

                newRow = .NewRow
                newRow(CHRWFReqID) = "16"
                newRow("Field Name") = "MOYR"
                newRow("Value") = "12.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "16"
                newRow("Field Name") = "DAYR"
                newRow("Value") = "262.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "16"
                newRow("Field Name") = "HRDY"
                newRow("Value") = "8.00"
                .Rows.Add(newRow)
                newRow = .NewRow
                newRow(CHRWFReqID) = "16"
                newRow("Field Name") = "BU"
                newRow("Value") = "CSEA"
                .Rows.Add(newRow)
            End With
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Loads the waiting requests routed to CurrentUser for the district and full year, then
    ''' rebuilds the queue rows and the field columns. It adds any new function, requester and queue
    ''' names to the filter lists, applies the chosen display mode, and rebinds the view and filter
    ''' combos. CurrentUser must be set and BuildDatatables must already have run.
    ''' </summary>
    Private Function GetHRWFQueue() As String
        Dim success = False
        Dim errMsg = ""
        Dim waitingRequests As List(Of HrrqWaitingRequestsDto) = Nothing
        Dim restCalls As New WebApiSyncCalls(Of HrrqWaitingRequestsDto)()
        ' getFullYear turns UserYear into the year segment of the route.
        success = restCalls.GetListOfRecords($"/HrrqAppRoute/{UserDiNo}/{getFullYear(UserYear)}/{CurrentUser.UserId}", waitingRequests, errMsg)

        If success Then
            If waitingRequests.Count > 0 Then
                DisplayStatus($"{waitingRequests.Count} record(s) found.")
            Else
                DisplayStatus($"No records found.")
            End If
        Else
            DisplayStatus(errMsg)
        End If

        ' Old rows are cleared and the field columns from the previous load are dropped. Without
        ' this, a reload would keep stale rows and columns for fields that no longer appear.
        _dtHRWFQueue.Rows.Clear()
        ' The columns of the request data's fields are made afresh from the rows below.
        Do While grdHRWFQueueResults.Columns.Count > 22
            ' The name is read before the grid column is removed, so the matching table column can
            ' be removed too. Index 22 is removed until only 22 grid columns remain.
            Dim strColumn As String = grdHRWFQueueResults.Columns(22).DataPropertyName
            grdHRWFQueueResults.Columns.RemoveAt(22)
            _dtHRWFQueue.Columns.Remove(strColumn)
        Loop
        'no rows returned
        If waitingRequests.Count = 0 Then
            ' With no requests, the table stays empty and the filter combos, view and column
            ' visibility are left as they were.
            Return ""
        Else

            For Each row In waitingRequests

                Dim newRow = _dtHRWFQueue.NewRow
                newRow(CHRWFCheckBox) = False
                newRow(CHRWFSeq) = row.Sequence
                newRow(CHRWFSeries) = row.Series
                newRow(CHRWFSuffix) = row.Suffix
                newRow(CHRWFReqNo) = row.WfReqNo
                newRow(CHRWFRefNode) = row.RequestReferredFlag
                newRow(CHRWFEndofRoute) = row.EndOfRouteFlag

                newRow(CHRWFReqDesc) = row.WfDesc
                newRow(CHRWFFunctionID) = row.FunctionId
                newRow(CHRWFFunctionDesc) = row.FunctionDesc
                newRow(CHRWFFunctionType) = row.FunctionType
                newRow(CHRWFRef) = row.ReferenceValue
                newRow(CHRWFReqDate) = row.RequestDate
                ' The raw requester ID is stored first and is replaced by the user's name when
                ' _HRWFUsers holds that ID. Unknown IDs stay visible as IDs.
                newRow(CHRWFReqID) = row.RequestUserId

                Dim requestUser = _HRWFUsers.Find(Function(z) z.UserId = row.RequestUserId)
                If Not requestUser Is Nothing Then
                    newRow(CHRWFReqID) = requestUser.Name
                End If

                newRow(CHRWFQueue) = row.QueueName
                newRow(CHRWFQueueDate) = row.DateQueued
                newRow("DiNo") = row.DiNo
                newRow("Year") = row.YrNo
                newRow(CHRWFExtraData) = row.RequestSpecificData
                ' Blank or whitespace-only request data shows "None"; anything else shows "Show".
                If Trim(row.RequestSpecificData) = "" Then
                    newRow(CHRWFExtraDataYesNo) = "None"
                Else
                    newRow(CHRWFExtraDataYesNo) = "Show"
                End If
                ' The attachment and note flags are always set to "No" here.
                newRow(CHRWFAttachments) = "No"
                newRow(CHRWFAppNotes) = "No"
                newRow(CHRWFReqNotes) = "No"
                _dtHRWFQueue.Rows.Add(newRow)
                ' Each named field of the request data has a column of its own after the existing
                ' ones, for the "C" mode; a row without the field leaves it blank.
                For Each strField() As String In RequestDataFields(If(row.RequestSpecificData, ""))
                    ' Parts without a name are skipped. For example, "Site: 010; misc" adds only
                    ' the Site column, named CHRWFExtraData & ".Site" in the table with "Site" as
                    ' the grid header.
                    If strField(0) = "" Then Continue For
                    Dim strColumn As String = CHRWFExtraData & "." & strField(0)
                    If Not _dtHRWFQueue.Columns.Contains(strColumn) Then
                        _dtHRWFQueue.Columns.Add(strColumn)
                        grdHRWFQueueResults.Columns.Add(strColumn, strField(0))
                        grdHRWFQueueResults.Columns(strColumn).DataPropertyName = strColumn
                    End If
                    ' The row is already in the table, so this sets the new column on the stored
                    ' row. If the same field name appears twice, the later value wins.
                    newRow(strColumn) = strField(1)
                Next
                ' Single quotes are doubled for the Select filter expression, so O'Neil is matched
                ' as 'O''Neil'. These lists are not cleared, so entries from earlier loads remain.
                Dim matchingRows = _dtfunction.Select("Value = '" & Replace(row.FunctionId, "'", "''") & "'")
                If matchingRows.Length = 0 Then
                    Dim addRow = _dtfunction.NewRow
                    addRow("Desc") = row.FunctionId
                    addRow("Value") = row.FunctionId

                    _dtfunction.Rows.Add(addRow)
                End If
                ' The requester list uses the value shown in the row: the user's name when found,
                ' otherwise the raw ID.
                matchingRows = _dtrequestor.Select("Value = '" & Replace(newRow(CHRWFReqID).ToString, "'", "''") & "'")
                If matchingRows.Length = 0 Then
                    Dim addRow = _dtrequestor.NewRow
                    addRow("Desc") = newRow(CHRWFReqID).ToString
                    addRow("Value") = newRow(CHRWFReqID).ToString

                    _dtrequestor.Rows.Add(addRow)
                End If
                matchingRows = _dtqueue.Select("Value = '" & Replace(row.QueueName, "'", "''") & "'")
                If matchingRows.Length = 0 Then
                    Dim addRow = _dtqueue.NewRow
                    addRow("Desc") = row.QueueName
                    addRow("Value") = row.QueueName

                    _dtqueue.Rows.Add(addRow)
                End If
            Next


            ' Marks the newly added filter rows as unchanged.
            _dtfunction.AcceptChanges()
            _dtrequestor.AcceptChanges()
            _dtqueue.AcceptChanges()

            ' An exception while reading the mode or showing and hiding columns is swallowed, and
            ' whatever visibility was already set stays in place.
            Try
                'show based on the mode chosen
                Select Case qcmbMode.SelectedValue.ToString
                    Case ""
                        grdHRWFQueueResults.Columns(CHRWFExtraDataYesNo).Visible = True
                        grdHRWFQueueResults.Columns(CHRWFExtraData).Visible = False
                        ' Starts at grid column 22, so only the field columns added above are
                        ' hidden.
                        For i = 22 To grdHRWFQueueResults.Columns.Count - 1
                            grdHRWFQueueResults.Columns(i).Visible = False
                        Next
                    Case "X"
                        grdHRWFQueueResults.Columns(CHRWFExtraData).Visible = True
                        grdHRWFQueueResults.Columns(CHRWFExtraDataYesNo).Visible = False

                        For i = 22 To grdHRWFQueueResults.Columns.Count - 1
                            grdHRWFQueueResults.Columns(i).Visible = False
                        Next
                    Case "C"
                        grdHRWFQueueResults.Columns(CHRWFExtraData).Visible = False
                        grdHRWFQueueResults.Columns(CHRWFExtraDataYesNo).Visible = False
                        For i = 22 To grdHRWFQueueResults.Columns.Count - 1
                            grdHRWFQueueResults.Columns(i).Visible = True
                        Next

                End Select

            Catch ex As Exception

            End Try
            _dtHRWFQueue.AcceptChanges()
            ' A new view is built so it reflects the rebuilt rows and any added columns.
            _dvHRWFQueue = New DataView(_dtHRWFQueue)
            Try
                grdHRWFQueueResults.Invalidate()

                Try
                    ' Sorts by grid column 1. A failed sort is ignored and does not stop the combo
                    ' rebinding below.
                    grdHRWFQueueResults.SortByColumn(1, System.Windows.Forms.SortOrder.Ascending)
                Catch ex As Exception

                End Try

                ' The filter combos are rebound to the updated lists and reset to "", which is the
                ' "All" row.
                qcmbFunction.DataSource = _dtfunction
                qcmbFunction.DisplayMember = "Desc"
                qcmbFunction.ValueMember = "Value"
                qcmbFunction.SelectedValue = ""

                qcmbRequestor.DataSource = _dtrequestor
                qcmbRequestor.DisplayMember = "Desc"
                qcmbRequestor.ValueMember = "Value"
                qcmbRequestor.SelectedValue = ""
                qcmbQueue.DataSource = _dtqueue
                qcmbQueue.DisplayMember = "Desc"
                qcmbQueue.ValueMember = "Value"
                qcmbQueue.SelectedValue = ""

            Catch ex As Exception

            End Try
            Return ""
        End If

    End Function

    ''' <summary>
    ''' The fields of a request's data as the request data popup lists them: "Site: 010; FTE: 1.00"
    ''' gives {"Site", "010"} and {"FTE", "1.00"}; a part without a name gives {"", part}.
    ''' </summary>
    Private Function RequestDataFields(ByVal strData As String) As List(Of String())
        Dim fields As New List(Of String())
        ' Split with a limit of 2 keeps any later colons in the value, so "Time: 8:30" gives
        ' {"Time", "8:30"}. An empty string or a trailing ";" produces {"", ""}, which
        ' GetHRWFQueue skips.
        For Each strField As String In strData.Split(";"c)
            Dim strPair() As String = Split(strField, ":", 2)
            fields.Add({If(strPair.Length > 1, Trim(strPair(0)), ""), Trim(strPair(strPair.Length - 1))})
        Next
        Return fields
    End Function

#End Region

#Region "Security"
    ''' <summary>
    ''' Resets every security object and removes the POCO and financial tabs unconditionally. The
    ''' request and HR tabs are each kept only when their access check passes. The method returns
    ''' True when at least one of them is kept. For example, with request access but no HR access,
    ''' the HR tab goes and the result is True.
    ''' </summary>
    Private Function GetUsersecurity() As Boolean
        _USERSEC_GLNOTEPO.Initialize()
        _USERSEC_GLNOTERQ.Initialize()
        _USERSEC_GLNOTEPM.Initialize()
        _USERSEC_PXSITE.Initialize()
        _USERSEC_ATTACH.Initialize()
        _USERSEC_GUIPURCH.Initialize()
        _USERSEC_PXENCM.Initialize()
        _USERSEC_PXENCD.Initialize()
        _UsersecRQRQMG.Initialize()
        Dim access As Boolean = False
        ' The default tab is chosen before any tabs are removed.
        TabControl1.SelectedIndex = UserSecurityManager.USERSEC_HRWFQM.DefaultTab
        TabControl1.TabPages.Remove(TabPOCOQueue)
        TabControl1.TabPages.Remove(TabFinQueue)

        If Not UserSecurityManager.USERSEC_HRWFQM.CanAccessREQS() Then
            TabControl1.TabPages.Remove(TabReqQueue)
        Else
            access = True
        End If

        If Not UserSecurityManager.USERSEC_HRWFQM.CanAccessHRWF() Then
            ' Chosen first: under Mono, removing the chosen tab leaves the tab that takes its place hidden.
            TabControl1.SelectedTab = TabReqQueue
            TabControl1.TabPages.Remove(TabHRQueue)
        Else
            access = True
        End If

        Return access
    End Function
#End Region

#Region "Module Variables and Constants"

    ''' <summary>
    ''' Messages sent before ssManager exists are dropped without error.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String) Implements ITerminator.DisplayStatus
        If Not ssManager Is Nothing Then
            ssManager.setStatusMessage(msg)
        End If
    End Sub

    ''' <summary>
    ''' A single right click clears CCheckbox on every row and then posts
    ''' SetCorrectRow_grdQueueResults with the hit-test result. Because of BeginInvoke, that call
    ''' runs after this mouse event has finished. Any exception is swallowed.
    ''' </summary>
    Private Sub grdQueueResults_MouseDown(sender As Object, e As MouseEventArgs) Handles grdQueueResults.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If e.Clicks = 1 Then
                    Try
                        Dim id As Integer = 0
                        Dim x As SetCorrectRow
                        For id = 0 To grdQueueResults.RowCount - 1
                            grdQueueResults.SetCellValue(CCheckbox, id, False)
                        Next
                        x = New SetCorrectRow(AddressOf SetCorrectRow_grdQueueResults)
                        grdQueueResults.BeginInvoke(x, grdQueueResults.HitTest(e.X, e.Y))
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the request grid handler, except that the check box is cleared in column 0;
    ''' CHRWFCheckBox is the first column of the HR queue table that BuildDatatables creates.
    ''' </summary>
    Private Sub grdHRWFQueueResults_MouseDown(sender As Object, e As MouseEventArgs) Handles grdHRWFQueueResults.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If e.Clicks = 1 Then
                    Try
                        Dim id As Integer = 0
                        Dim x As SetCorrectRow
                        For id = 0 To grdHRWFQueueResults.RowCount - 1
                            grdHRWFQueueResults.SetCellValue(0, id, False)
                        Next
                        x = New SetCorrectRow(AddressOf SetCorrectRow_grdHRWFQueueResults)
                        grdHRWFQueueResults.BeginInvoke(x, grdHRWFQueueResults.HitTest(e.X, e.Y))
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class

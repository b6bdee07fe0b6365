' Runs the main form's queue actions: setting absence, listing and opening attachments from two
' context menus, quick views, checking or clearing every row of the requisition grid, and the
' reroute, repair-route and refer dialogs. Each attachments submenu is built in two steps. Opening
' the menu resets it to a lone "Refresh List" item, and clicking that item fetches the attachment
' list and adds one item per attachment. Each item's Tag holds its row index, which the item's
' click handler passes to the viewer. The cached request keys _LastLoaded2Req and
' _LastLoaded2ReqHRWF let a reopened menu keep its list while the selection is unchanged. Most
' handlers treat Cursors.WaitCursor as a busy flag and always restore the default cursor in
' Finally.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmMain
    Inherits Form

    Implements TELTANORSystem.TELTANORNetBase.ITerminator


    ''' <summary>
    ''' Opens the absence dialog, then reloads the queue and legend data and redraws the grid
    ''' whatever the dialog did.
    ''' </summary>
    Private Sub tsbSetAbsence_Click(sender As Object, e As EventArgs) Handles mnuSetAbsence.Click, tsbSetAbsence.Click
        ' A wait cursor means a handler is still running, so a second click returns at once
        ' instead of opening a second dialog.
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor
            ' The inner Try swallows dialog errors so that the grid reload below still runs.
            Try
                _frmSetAbsence = New frmSetAbsence
                _frmSetAbsence.ShowDialog(Me)
            Catch ex As Exception
            End Try
            ' The order matters: the grid is emptied, both data sets are fetched, LoadGrid
            ' rebuilds from them, and only then are the controls enabled or disabled to match the
            ' new rows.
            ClearGrid()
            getQueueData(GLSocketProxy)
            getLegendData(GLSocketProxy)
            LoadGrid(False)
            EnableDisableFields()
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Resets the HR attachments submenu to a lone refresh item, unless the list already shown
    ''' belongs to the selected request.
    ''' </summary>
    Private Sub ContextMenuHRWF_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuHRWF.Opening
        ' On an "MPE" server the submenu is left as it stands and no reset happens.
        If GLSocketProxy.ServerDataType.Trim = "MPE" Then Exit Sub
        ' If the selected request equals the cached key, the earlier list is kept, so reopening
        ' the menu does not force another fetch.
        If _LastLoaded2ReqHRWF = QueueSelectedHRWF Then Exit Sub
        cmnuAttachments2HRWF.DropDownItems.Clear()
        Dim mnuRef1 As ToolStripMenuItem = CType(cmnuAttachments2HRWF.DropDownItems.Add("Refresh List", Nothing, AddressOf mnuRefreshList1HRWF_Click), ToolStripMenuItem)
        mnuRef1.Name = "mnuRefreshList1HRWF"
    End Sub

    ''' <summary>
    ''' Rebuilds the HR attachments submenu from the attachment list of the selected request and
    ''' records that request in the cache.
    ''' </summary>
    Private Sub mnuRefreshList1HRWF_Click(sender As Object, e As EventArgs) Handles mnuRefreshList1HRWF.Click

        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If

        Try
            Cursor = Cursors.WaitCursor
            cmnuAttachments2HRWF.DropDownItems.Clear()
            Dim mnuRef1 As ToolStripMenuItem = CType(cmnuAttachments2HRWF.DropDownItems.Add("Refresh List", Nothing, AddressOf mnuRefreshList1HRWF_Click), ToolStripMenuItem)
            mnuRef1.Name = "mnuRefreshList1HRWF_Click"
            ' Reopens the context menu and its attachments submenu so that the rebuilt list is
            ' visible after the click.
            ContextMenuHRWF.Show()
            cmnuAttachments2HRWF.ShowDropDown()

            Try
                Try
                    Dim strRequisition As String = QueueSelectedHRWF
                    ' The function type comes from the current row of the HR grid and decides
                    ' which attachment document type is requested.
                    Dim strFunctionType As String = grdHRWFQueueResults(CHRWFFunctionType, grdHRWFQueueResults.RowIndex).Value.ToString
                    Dim strDIno As String = TELTANORNetBase.TELTANORClass.UserDiNo
                    Dim strYear As String = QueueSelectedHRWFYear

                    Dim enumFunctionType As WCFServices.Wrappers.MarshallerObjects.AttachmentDocType
                    ' Only the codes "001001", "001002" and "001003" map to a type; any other code
                    ' leaves enumFunctionType at its default (zero) enum value.
                    Select Case strFunctionType
                        Case "001001"
                            enumFunctionType = WCFServices.Wrappers.MarshallerObjects.AttachmentDocType.HRMaint
                        Case "001002"
                            enumFunctionType = WCFServices.Wrappers.MarshallerObjects.AttachmentDocType.HRMaint2
                        Case "001003"
                            enumFunctionType = WCFServices.Wrappers.MarshallerObjects.AttachmentDocType.HRMaint3
                    End Select
                    Dim oData As WCFServices.Wrappers.MarshallerObjects.AttachmentLookupdata = Nothing

                    oData = AttachmentsManager.GetAttachmentsList(enumFunctionType, strDIno, strYear, strRequisition)

                    ' The counter starts at -1 so the first row gets index 0. For example, the
                    ' third row gets Tag "2" and the name "mnuLoaded2AttachHRWF2", and that Tag is
                    ' later passed to DisplayAttachment as the row index.
                    Dim iCtr As Integer = -1
                    For Each dr As DataRow In oData.Attachment_DataSet.Tables(0).Rows
                        iCtr += 1
                        Dim strMNUName As String = "mnuLoaded2AttachHRWF" & iCtr.ToString
                        Dim strMNUText As String = dr.Item("gDocType").ToString & " - " & dr.Item("gDescription").ToString
                        Dim mnuAttachText As ToolStripMenuItem = CType(cmnuAttachments2HRWF.DropDownItems.Add(strMNUText, Nothing, AddressOf ShowSelectedAttachmentHRWF), ToolStripMenuItem)
                        mnuAttachText.Tag = iCtr.ToString
                        mnuAttachText.Name = strMNUName
                    Next
                    ' The cache key is set only after every row has been added. If the lookup
                    ' throws, the key is not updated, so the next opening resets the submenu
                    ' again.
                    _LastLoaded2ReqHRWF = QueueSelectedHRWF

                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Opens one HR attachment. The document type is taken from the first six characters of the
    ''' menu text, which begins with gDocType; for example, "001002 - …" selects HRMaint2.
    ''' </summary>
    Private Sub ShowSelectedAttachmentHRWF(sender As Object, e As EventArgs)
        Try
            Dim mnuAttachText As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
            ' Only ToolStripMenuItem senders are handled; anything else is ignored.
            If mnuAttachText Is Nothing Then Exit Sub

            Dim enumFunctionType As WCFServices.Wrappers.MarshallerObjects.AttachmentDocType
            Select Case Mid(mnuAttachText.Text, 1, 6)
                Case "001001"
                    enumFunctionType = WCFServices.Wrappers.MarshallerObjects.AttachmentDocType.HRMaint
                Case "001002"
                    enumFunctionType = WCFServices.Wrappers.MarshallerObjects.AttachmentDocType.HRMaint2
                Case "001003"
                    enumFunctionType = WCFServices.Wrappers.MarshallerObjects.AttachmentDocType.HRMaint3
            End Select

            ' The request, year and district are read again at click time, and the Tag is turned
            ' back into the row index set when the list was built.
            AttachmentsManager.DisplayAttachment(enumFunctionType, TELTANORNetBase.TELTANORClass.UserDiNo, QueueSelectedHRWFYear, QueueSelectedHRWF, CInt(mnuAttachText.Tag))

        Catch ex As Exception
            ' Failures are shown in the status area rather than raised.
            DisplayStatus(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Does for the requisition attachments submenu what the HR opening handler does, keyed on
    ''' QueueSelectedReq and _LastLoaded2Req.
    ''' </summary>
    Private Sub ContextMenu2_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenu2.Opening
        If GLSocketProxy.ServerDataType.Trim = "MPE" Then Exit Sub
        If _LastLoaded2Req = QueueSelectedReq Then Exit Sub

        cmnuAttachments2.DropDownItems.Clear()
        Dim mnuRef1 As ToolStripMenuItem = CType(cmnuAttachments2.DropDownItems.Add("Refresh List", Nothing, AddressOf mnuRefreshList1_Click), ToolStripMenuItem)
        mnuRef1.Name = "mnuRefreshList1"
    End Sub

    ''' <summary>
    ''' Loads requisition attachments through a new frmViewFilesQuick and adds one menu item per row
    ''' of its data. That form is kept in _frmMenu2ForViewFiles because ShowSelectedAttachment later
    ''' asks it to display the chosen file.
    ''' </summary>
    Private Sub mnuRefreshList1_Click(sender As Object, e As EventArgs) Handles mnuRefreshList1.Click

        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor
            cmnuAttachments2.DropDownItems.Clear()
            Dim mnuRef1 As ToolStripMenuItem = CType(cmnuAttachments2.DropDownItems.Add("Refresh List", Nothing, AddressOf mnuRefreshList1_Click), ToolStripMenuItem)
            mnuRef1.Name = "mnuRefreshList1"
            ContextMenu2.Show()
            cmnuAttachments2.ShowDropDown()
            ' Replacing the instance ties every item built below to this load's data; items from
            ' earlier loads are removed by the Clear above.
            _frmMenu2ForViewFiles = Nothing
            _frmMenu2ForViewFiles = New frmViewFilesQuick()
            ' GetAttachmentData must run before BindDataToGrid and before AttachmentData is read
            ' below.
            _frmMenu2ForViewFiles.GetAttachmentData(frmViewFilesQuick.FormMode.Requisition, QueueSelectedReq, "000000", TELTANORClass.UserDiNo, _QueueCurrentYear)
            _frmMenu2ForViewFiles.BindDataToGrid()
            ' Unlike the HR handler, the cache key is set before the items are built, so an error
            ' in the loop still leaves this request marked as loaded.
            _LastLoaded2Req = QueueSelectedReq
            Dim myDataSet As frmViewFilesQuick.AttachmentLookupData = _frmMenu2ForViewFiles.AttachmentData
            Dim iCtr As Integer = -1
            ' Rows are read from the table named "Table1", and each row's position becomes its
            ' Tag, counting from 0.
            For Each dr As DataRow In myDataSet.Attachment_DataSet.Tables("Table1").Rows
                iCtr += 1
                Dim strMNUName As String = "mnuLoaded2Attach" & iCtr.ToString
                Dim strMNUText As String = dr.Item("gDocType").ToString & " - " & dr.Item("gDescription").ToString
                ' Rows whose gDocType is "*PO" or "*REQ" get a fixed label in place of the type
                ' and description text.
                If dr.Item("gDocType").ToString = "*PO" Then strMNUText = "PO - *Traditional*"
                If dr.Item("gDocType").ToString = "*REQ" Then strMNUText = "REQ - *Traditional*"

                Dim mnuAttachText As ToolStripMenuItem = CType(cmnuAttachments2.DropDownItems.Add(strMNUText, Nothing, AddressOf ShowSelectedAttachment), ToolStripMenuItem)
                mnuAttachText.Tag = iCtr.ToString
                mnuAttachText.Name = strMNUName
            Next
            myDataSet = Nothing

        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Sends a click on a requisition attachment item to the viewer form that built it, passing the
    ''' row index stored in the Tag.
    ''' </summary>
    Private Sub ShowSelectedAttachment(sender As Object, e As EventArgs)
        Try
            Dim mnuAttachText As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
            If mnuAttachText Is Nothing Then Exit Sub
            Dim intSelectedAttachment As Integer = CInt(mnuAttachText.Tag)
            ' The first 16 characters of the name choose the viewer: "mnuLoaded1Attach" names go
            ' to _frmMenu1ForViewFiles, and every other name, including the "mnuLoaded2Attach"
            ' items built here, goes to _frmMenu2ForViewFiles.
            If Mid(mnuAttachText.Name, 1, 16) = "mnuLoaded1Attach" Then
                _frmMenu1ForViewFiles.DisplaySelectedFile(intSelectedAttachment)
            Else
                _frmMenu2ForViewFiles.DisplaySelectedFile(intSelectedAttachment)
            End If

        Catch ex As Exception
            DisplayStatus(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Chooses the view by the selected tab: the requisition tab gets the PO quick view, the HR tab
    ''' gets a field grid of the current request, and any other tab gets nothing.
    ''' </summary>
    Private Sub mnuView_Click(sender As Object, e As EventArgs) Handles cmnuView.Click, mnuView.Click, tsbView.Click, tsbPOQuickView.Click, mnuPOQuickView.Click, cmnuViewHRWF.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Dim boolIsHrwf As Boolean = False
            Cursor = Cursors.WaitCursor
            Select Case TabControl1.SelectedTab.Name
                Case TabReqQueue.Name
                    CreatePOQuickView()
                Case TabHRQueue.Name
                    boolIsHrwf = True
            End Select
            If boolIsHrwf Then
                BuildViewDatatable()
                ' The request-ID key column is hidden in the grid, and the dialog is titled with
                ' the request number from the current grid row.
                Dim hiddenCols() As String = New String() {CHRWFReqID}
                Dim frm As New frmQuickPeekGrid("HRWF", "HR Request", grdHRWFQueueResults(CHRWFReqNo, grdHRWFQueueResults.RowIndex).Value.ToString, _dtHRWFFieldData, CHRWFReqID, hiddenCols)
                frm.ShowDialog()
            End If
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the current HR request over the REST client and fills _dtHRWFFieldData with one
    ''' Field Name/Value row per field: fixed fields first, then one row per application data entry.
    ''' The return value is always an empty string, and errors are shown through DisplayStatus.
    ''' </summary>
    Private Function BuildViewDatatable() As String
        Dim strError = ""

        Dim hrWfReqDetail As TELTANORNetRestClients.DTO.HRSPay.HrrqRequestDto = Nothing
        Dim reqIdText As String = grdHRWFQueueResults(CHRWFReqNo, grdHRWFQueueResults.RowIndex).Value.ToString
        Dim restCalls1 = New TELTANORNetRestClients.WebApiSyncCalls(Of TELTANORNetRestClients.DTO.HRSPay.HrrqRequestDto)()
        ' The path is built from the user's district and the grid's request number; district "12"
        ' and request "000345" give "/HrrqRequests/12/000345".
        Dim bSuccess As Boolean = restCalls1.GetSingleRecord(String.Format("/HrrqRequests/{0}/{1}", TELTANORClass.UserDiNo, reqIdText), hrWfReqDetail, strError)
        ' A failed call shows its message but does not stop here; the null check below decides
        ' whether the table is rebuilt.
        If bSuccess = False Then DisplayStatus(strError)
        Dim dr As System.Data.DataRow
        ' When no record comes back, the method returns before the Clear, so the table keeps
        ' whatever rows it held before.
        If hrWfReqDetail Is Nothing Then
            Return ""
        End If
        ' The rows of an earlier View go first.
        _dtHRWFFieldData.Rows.Clear()
        With hrWfReqDetail


            dr = _dtHRWFFieldData.NewRow()
            ' The key column drops leading zeros, so "000345" becomes "345"; the "Req No" row
            ' below keeps the full value.
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Audit Date"
            dr("Value") = hrWfReqDetail.AuditDate
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Audit Id"
            dr("Value") = hrWfReqDetail.AuditId
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Audit Time"
            dr("Value") = hrWfReqDetail.AuditTime
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Description"
            dr("Value") = hrWfReqDetail.Descr
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "District No"
            dr("Value") = hrWfReqDetail.DiNo
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Function Id"
            dr("Value") = hrWfReqDetail.FunctionId
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Last Action Date"
            dr("Value") = hrWfReqDetail.LastActionDate
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Last Chg Date"
            dr("Value") = hrWfReqDetail.LastChgDate
            _dtHRWFFieldData.Rows.Add(dr)


            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 01"
            dr("Value") = hrWfReqDetail.MiscFlag01
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 02"
            dr("Value") = hrWfReqDetail.MiscFlag02
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 03"
            dr("Value") = hrWfReqDetail.MiscFlag03
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 04"
            dr("Value") = hrWfReqDetail.MiscFlag04
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 05"
            dr("Value") = hrWfReqDetail.MiscFlag05
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 06"
            dr("Value") = hrWfReqDetail.MiscFlag06
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 07"
            dr("Value") = hrWfReqDetail.MiscFlag07
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 08"
            dr("Value") = hrWfReqDetail.MiscFlag08
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 09"
            dr("Value") = hrWfReqDetail.MiscFlag09
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Misc Flag 10"
            dr("Value") = hrWfReqDetail.MiscFlag10
            _dtHRWFFieldData.Rows.Add(dr)


            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Reference Value"
            dr("Value") = hrWfReqDetail.ReferenceValue
            _dtHRWFFieldData.Rows.Add(dr)

            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Request User Id"
            dr("Value") = hrWfReqDetail.RequestUserId
            _dtHRWFFieldData.Rows.Add(dr)


            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Req No"
            dr("Value") = hrWfReqDetail.WfReqNo
            _dtHRWFFieldData.Rows.Add(dr)


            dr = _dtHRWFFieldData.NewRow()
            dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
            dr("Field Name") = "Yr No"
            dr("Value") = hrWfReqDetail.YrNo
            _dtHRWFFieldData.Rows.Add(dr)

            ' Application data rows follow the fixed fields in the order the service returns them,
            ' with trailing spaces trimmed from both name and value.
            For Each data As TELTANORNetRestClients.DTO.HRSPay.HrwfAppDataDto In .HrwfAppData
                dr = _dtHRWFFieldData.NewRow()
                dr(CHRWFReqID) = hrWfReqDetail.WfReqNo.TrimStart("0"c)
                dr("Field Name") = data.FieldName.TrimEnd()
                dr("Value") = data.FieldData.TrimEnd()
                _dtHRWFFieldData.Rows.Add(dr)
            Next
        End With

        Return ""
    End Function

    ''' <summary>
    ''' Builds the HR quick view for the selected HR request through a new DisplayQuickView, calling
    ''' Initialize before CreateHRWFQuickView.
    ''' </summary>
    Private Sub CreateHRWFQuickView()
        Dim DisplayQuickView As New DisplayQuickView()
        DisplayQuickView.Initialize()
        DisplayQuickView.CreateHRWFQuickView(QueueSelectedHRWF)

    End Sub

    ''' <summary>
    ''' GetPOQuickViewData is called before _POQuickViewText and _booPOQuickViewHasData are read and
    ''' passed to Initialize.
    ''' </summary>
    Private Sub CreatePOQuickView()
        GetPOQuickViewData()
        Dim DisplayQuickView As New DisplayQuickView()
        DisplayQuickView.Initialize(_POQuickViewText, _booPOQuickViewHasData)
        DisplayQuickView.CreatePOQuickView()
    End Sub

    ''' <summary>
    ''' Ticks the checkbox column on every row of the requisition grid.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Try
            ' ValidateChildren runs first so that any pending cell edit is validated before the
            ' checkbox values are overwritten.
            ValidateChildren()
            For RowCount As Integer = 0 To grdQueueResults.RowCount - 1
                grdQueueResults.SetCellValue(CCheckbox, RowCount, True)
            Next
        Catch ex As Exception
        End Try
        ' Runs even when the loop fails, so the controls always reflect whatever checkboxes were
        ' set.
        EnableDisableFields()

    End Sub

    ''' <summary>
    ''' Clears the checkbox column on every row of the requisition grid, then updates the controls
    ''' in the same way.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Try
            ValidateChildren()
            For RowCount As Integer = 0 To grdQueueResults.RowCount - 1
                grdQueueResults.SetCellValue(CCheckbox, RowCount, False)
            Next
        Catch ex As Exception
        End Try
        EnableDisableFields()

    End Sub

    ''' <summary>
    ''' Opens the reroute dialog for the selected tab's queue. _booRereadQueue is cleared before the
    ''' dialog opens, and the queue is refreshed once at the end only if the flag is true afterward.
    ''' </summary>
    Private Sub tsbReRoute_Click(sender As Object, e As EventArgs) Handles cmnuReRoute.Click, mnuReRoute.Click, tsbReRoute.Click, cmnuReRouteHRWF.Click
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If

        Select Case TabControl1.SelectedTab.Name
            Case TabReqQueue.Name
                Try
                    ' When the error type is "W", the user must confirm the warning text; Cancel
                    ' ends the handler before any dialog opens.
                    If DIYRPOXDSecurity.QueueMangErrorType = "W" Then
                        If MsgBox(DIYRPOXDSecurity.WarningMessage, MsgBoxStyle.OkCancel, "Requisition Queue Warning") = MsgBoxResult.Cancel Then
                            Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If

                    _booRereadQueue = False
                    Cursor = Cursors.WaitCursor
                    ' Exit Sub here still runs the Finally that resets the cursor, but it skips
                    ' the refresh at the end of the handler.
                    If Not QueueRowSelected(True, grdQueueResults) Then Exit Sub
                    _frmReRoute = New frmReRoute
                    _frmReRoute.ShowDialog(Me)
                Catch ex As Exception
                Finally
                    Cursor = Cursors.Default
                End Try

            Case TabHRQueue.Name
                Try
                    If DIYRPOXDSecurity.QueueMangErrorType = "W" Then
                        ' The HR branch asks with a fixed prompt instead of the security warning
                        ' text.
                        If MsgBox("Do you wish to reroute this request?", MsgBoxStyle.OkCancel, "HR Queue Warning") = MsgBoxResult.Cancel Then
                            Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If

                    _booRereadQueue = False
                    Cursor = Cursors.WaitCursor
                    If Not QueueRowSelected(True, grdHRWFQueueResults) Then Exit Sub
                    _frmReRouteHR = New frmReRouteHR
                    _frmReRouteHR.ShowDialog(Me)
                Catch ex As Exception
                Finally
                    Cursor = Cursors.Default
                End Try

        End Select
        ' A single refresh serves both branches and happens only if the flag was set while the
        ' dialog was open.
        If _booRereadQueue Then RefreshQueue()

    End Sub

    ''' <summary>
    ''' Opens the repair-route dialog under the busy-cursor guard; no queue refresh follows it.
    ''' </summary>
    Private Sub tsbRepairRoute_Click(sender As Object, e As EventArgs) Handles mnuRepairRoute.Click, tsbRepairRoute.Click

        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If

        Try
            Cursor = Cursors.WaitCursor
            Dim objrepairroute As New frmRepairRoute
            objrepairroute.ShowDialog(Me)
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Opens the refer dialog for the selected tab's queue and refreshes inside each branch when
    ''' _booRereadQueue was set while the dialog was open.
    ''' </summary>
    Private Sub tsbRefer_Click(sender As Object, e As EventArgs) Handles cmnuRefer.Click, mnuRefer.Click, tsbRefer.Click, cmnuReferHRWF.Click

        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If

        Select Case TabControl1.SelectedTab.Name
            Case TabReqQueue.Name
                Try
                    If DIYRPOXDSecurity.QueueMangErrorType = "W" Then
                        ' Cancel ends the handler here, before the wait cursor is set.
                        If MsgBox(DIYRPOXDSecurity.WarningMessage, MsgBoxStyle.OkCancel, "Requisition Queue Warning") = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If

                    Cursor = Cursors.WaitCursor
                    _booRereadQueue = False
                    If Not QueueRowSelected(True, grdQueueResults) Then Exit Sub
                    _frmRefer = New frmRefer
                    ' The inner Try keeps a dialog error from skipping the refresh check below.
                    Try
                        _frmRefer.ShowDialog(Me)
                    Catch ex As Exception
                    End Try
                    If _booRereadQueue Then RefreshQueue()
                Catch ex As Exception

                Finally
                    Cursor = Cursors.Default
                End Try


            ' The HR branch has no warning prompt; it only needs a selected row in the HR grid.
            Case TabHRQueue.Name
                Try
                    Cursor = Cursors.WaitCursor
                    _booRereadQueue = False
                    If Not QueueRowSelected(True, grdHRWFQueueResults) Then Exit Sub

                    _frmReferHRWF = New frmReferHRWF
                    Try
                        _frmReferHRWF.ShowDialog(Me)
                    Catch ex As Exception
                    End Try
                    If _booRereadQueue Then RefreshQueue()
                Catch ex As Exception

                Finally
                    Cursor = Cursors.Default
                End Try


        End Select

    End Sub

End Class

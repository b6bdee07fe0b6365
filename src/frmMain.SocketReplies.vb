' Parses fixed-width reply text from the database socket into form-level arrays and flags, and
' fetches masterfiles on a background worker. ProcessDatabaseReturn picks a branch from the reply
' header's command, option and status. Status "01" resets that branch's state and "02" appends or
' applies data. "03", "04" and any other status unsubscribe the socket handlers and clear
' _IsProcessing. HandleTimeout is the other way a request ends. The background worker waits for
' _XDSBusy to clear, then requests any missing masterfiles through BackgroundMasterFiles and spins
' until DoneGettingBackgroundMF sets _BackgroundMFReceived. Only then does it load the dataset.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.ITerminator

    'Holds per query count variable, and Quickview booleans
    'Background proecessing variable to ensure no other processes are capable of being run while th ebackground worker is getting the masteriles
    'Submitted PO varibales
    'Holds our search socket
    'Holds queue information

    'Flag Constants

    Private Sub ProcessDatabaseReturn(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Dim lngRecord_Size As Integer = MH.strRec_Size
        ' The record count from the header drives every parsing loop below; when it is zero or
        ' less, no record is read from strInfo.
        Dim lngNumber_of_Records As Integer = MH.strNum_Recs
        Dim lngIndex As Integer
        Dim lngA As Integer
        Dim lngB As Integer
        Dim lngC As Integer


        ' Dispatch is nested three levels deep: command, then option, then status. A
        ' command/option pair not listed here falls through without touching any state or removing
        ' the handlers.
        Select Case MH.strCmd
            Case "03"
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "01"
                                ' Status "01" starts a reply. Setting the counter to -1 makes the
                                ' first appended record land at index 0, and clearing the array
                                ' drops results from any earlier request.
                                _IsProcessing = True
                                _QueueResults = Nothing
                                _intRecordCount = -1
                            Case "02"
                                _IsProcessing = True
                                ' Status "02" may arrive more than once per request. Because
                                ' _intRecordCount is kept between calls, each batch is appended
                                ' after the last: two batches of 3 records fill indices 0 to 5.
                                If lngNumber_of_Records > 0 Then
                                    lngA = 1
                                    ' lngA is the 1-based start of the current record in strInfo,
                                    ' because Mid counts from 1.
                                    For lngC = 1 To lngNumber_of_Records
                                        _intRecordCount += 1
                                        ReDim Preserve _QueueResults(_intRecordCount)
                                        _QueueResults(_intRecordCount).ReqNumber = Mid(strInfo, lngA, 6)
                                        _QueueResults(_intRecordCount).ReqDescription = Mid(strInfo, lngA + 6, 30)
                                        _QueueResults(_intRecordCount).DateAdded = Mid(strInfo, lngA + 36, 10)
                                        _QueueResults(_intRecordCount).Series = Mid(strInfo, lngA + 46, 2)
                                        _QueueResults(_intRecordCount).QueueKey = Mid(strInfo, lngA + 48, 12)
                                        _QueueResults(_intRecordCount).QueueSeqNo = Mid(strInfo, lngA + 60, 2)
                                        _QueueResults(_intRecordCount).RoutingSeqSuf = Mid(strInfo, lngA + 62, 18)
                                        _QueueResults(_intRecordCount).ReferredFlag = Mid(strInfo, lngA + 80, 1)
                                        _QueueResults(_intRecordCount).VendorName = Mid(strInfo, lngA + 81, 30)
                                        _QueueResults(_intRecordCount).Amount = Mid(strInfo, lngA + 111, 14)
                                        _QueueResults(_intRecordCount).SubmittedUser = Mid(strInfo, lngA + 125, 8)
                                        _QueueResults(_intRecordCount).SubmittedGroup = Mid(strInfo, lngA + 133, 12)
                                        _QueueResults(_intRecordCount).NotesPresent = Mid(strInfo, lngA + 145, 1)
                                        _QueueResults(_intRecordCount).POAssignFlag = Mid(strInfo, lngA + 146, 1)
                                        _QueueResults(_intRecordCount).DeliveryDate = Mid(strInfo, lngA + 147, 10)
                                        _QueueResults(_intRecordCount).SiteCode = Mid(strInfo, lngA + 157, 4)
                                        _QueueResults(_intRecordCount).Commodity = Mid(strInfo, lngA + 161, 12)
                                        ' The single-character flags become Booleans by exact
                                        ' match on "Y". ReqWithoutAccts is the exception and tests
                                        ' for "A", so any other character, including a blank,
                                        ' gives False.
                                        If Mid(strInfo, lngA + 173, 1) = "Y" Then _QueueResults(_intRecordCount).ReferedBackMode = True Else _QueueResults(_intRecordCount).ReferedBackMode = False
                                        If Mid(strInfo, lngA + 174, 1) = "Y" Then _QueueResults(_intRecordCount).HasRQNote = True Else _QueueResults(_intRecordCount).HasRQNote = False
                                        If Mid(strInfo, lngA + 175, 1) = "Y" Then _QueueResults(_intRecordCount).AttachmentPresent = True Else _QueueResults(_intRecordCount).AttachmentPresent = False
                                        If Mid(strInfo, lngA + 176, 1) = "A" Then _QueueResults(_intRecordCount).ReqWithoutAccts = True Else _QueueResults(_intRecordCount).ReqWithoutAccts = False
                                        If Mid(strInfo, lngA + 177, 1) = "Y" Then _QueueResults(_intRecordCount).CanApproveWOAccts = True Else _QueueResults(_intRecordCount).CanApproveWOAccts = False
                                        _QueueResults(_intRecordCount).RQARDate = Mid(strInfo, lngA + 178, 10)
                                        _QueueResults(_intRecordCount).POType = Mid(strInfo, lngA + 188, 2)

                                        ' Each record is 273 characters wide, while the fields
                                        ' above only use the first 190, so the rest is stepped
                                        ' over. The second record starts at 274, which puts its
                                        ' ReqNumber at 274-279 and its ReqDescription at 280-309.
                                        lngA += 273

                                    Next
                                End If
                            Case "03"
                                ' The "03" and "04" statuses in this option both finish quietly.
                                ' They clear the status bar and unsubscribe so that later socket
                                ' messages no longer reach this handler.
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case "04"
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case Else
                                DisplayStatus("Unknown error ocurred..")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select
                    Case "02"
                        Select Case MH.strStatus
                            Case "01"
                                _IsProcessing = True
                                ' The queue legend reply uses the same start/append/finish pattern
                                ' as the queue results, and shares the same _intRecordCount
                                ' counter.
                                _QueueLegend = Nothing
                                _intRecordCount = -1
                            Case "02"
                                _IsProcessing = True
                                If lngNumber_of_Records > 0 Then
                                    lngA = 1
                                    For lngC = 1 To lngNumber_of_Records
                                        _intRecordCount += 1
                                        ReDim Preserve _QueueLegend(_intRecordCount)
                                        _QueueLegend(_intRecordCount).SequenceNumber = Mid(strInfo, lngA, 2)
                                        _QueueLegend(_intRecordCount).Name = Mid(strInfo, lngA + 2, 30)
                                        _QueueLegend(_intRecordCount).Owner = Mid(strInfo, lngA + 32, 16)
                                        _QueueLegend(_intRecordCount).AbsentFlag = Mid(strInfo, lngA + 48, 1)
                                        _QueueLegend(_intRecordCount).DateAbsentsEnds = Mid(strInfo, lngA + 49, 10)
                                        ' Legend records are 109 characters apart, and only the
                                        ' first 59 are read. Record two starts at 110, so its Name
                                        ' is at 112-141.
                                        lngA += 109
                                    Next
                                End If
                            Case "03"
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case "04"
                                DisplayStatus("")
                                ' In this option, unlike the queue results, status "04" shows the
                                ' server's text to the user before finishing.
                                MsgBox(strInfo)
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case Else
                                DisplayStatus("Unknown error ocurred..")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select
                    Case "06"
                        Select Case MH.strStatus
                            Case "01"
                                _IsProcessing = True
                                ' Both PO-assignment flags and the assigned number are reset at
                                ' the start, so a caller reading them afterwards sees only this
                                ' request's outcome.
                                _booEnterPONumber = False
                                _booUpdateSuccess = False
                                _AssignedPO = ""
                            Case "02"
                                _IsProcessing = True
                                _booUpdateSuccess = True
                                ' The assigned PO number is read as 6 characters at position 46 of
                                ' the reply. The option "13" branch reads it from position 51
                                ' instead.
                                _AssignedPO = Mid(strInfo, 46, 6)
                            Case "03"
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case "04"
                                DisplayStatus("")
                                ' The 47 characters compared are the whole message text. When it
                                ' matches, the user is not shown a message box; _booEnterPONumber
                                ' is set instead, so the caller can ask for the number manually.
                                ' Any other text is shown as is.
                                If Mid(strInfo, 1, 47) = "Error: Could not automatically assign PO number" Then
                                    _booEnterPONumber = True
                                Else
                                    MsgBox(strInfo)
                                End If
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case Else
                                DisplayStatus("Unknown error ocurred..")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select
                    Case "13"
                        Select Case MH.strStatus
                            Case "01"
                                _IsProcessing = True
                                _booUpdateSuccess = False
                                _booEnterPONumber = False
                                _AssignedPO = ""
                            Case "02"
                                _IsProcessing = True
                                _booUpdateSuccess = True
                                ' Same handling as option "06", except the PO number sits at
                                ' position 51 and a successful finish shows "Record Updated."
                                _AssignedPO = Mid(strInfo, 51, 6)
                            Case "03"
                                DisplayStatus("Record Updated.")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case "04"
                                DisplayStatus("")
                                If Mid(strInfo, 1, 47) = "Error: Could not automatically assign PO number" Then
                                    _booEnterPONumber = True
                                Else
                                    MsgBox(strInfo)
                                End If
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case Else
                                DisplayStatus("Unknown error ocurred..")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select
                    Case "15"
                        Select Case MH.strStatus
                            Case "01"
                                _IsProcessing = True
                            Case "02"
                                _IsProcessing = True
                                If lngNumber_of_Records > 0 Then
                                    ' Routing is enabled only when the first character is "Y" and
                                    ' the user's security record also marks them as a remote-entry
                                    ' user. Either condition failing leaves it disabled.
                                    If Mid(strInfo, 1, 1) = "Y" Then
                                        If _USERSEC_GUIPURCH.RemoteEntryUser Then
                                            booRoutingEnabled = True
                                        Else
                                            booRoutingEnabled = False
                                        End If
                                    Else

                                        booRoutingEnabled = False
                                    End If

                                    If Mid(strInfo, 2, 1) = "Y" Then
                                        booRoutingSuperuser = True
                                    Else
                                        booRoutingSuperuser = False
                                    End If


                                    ' The fourth character selects the change-log display mode.
                                    ' "D" and "N" are kept as they are, and any other value,
                                    ' including a blank, falls back to "Y".
                                    If Mid(strInfo, 4, 1) = "D" Then
                                        strChangeLogDisplay = "D"
                                    ElseIf Mid(strInfo, 4, 1) = "N" Then
                                        strChangeLogDisplay = "N"
                                    Else
                                        strChangeLogDisplay = "Y"
                                    End If
                                End If
                            Case "03"
                                ' This option finishes without changing the status bar text for
                                ' either "03" or "04"; only the unknown-status case writes a
                                ' message.
                                remDatabaseEventHandles()
                                _IsProcessing = False

                            Case "04"
                                remDatabaseEventHandles()
                                _IsProcessing = False

                            Case Else
                                DisplayStatus("Unknown error ocurred..")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select
                End Select
            'Purchase Order Quick View
            Case "05"
                ' Only option "02" of this command is handled. Its records fill _POQuickViewText,
                ' using _RecordPointer as the running index.
                Select Case MH.strOption
                    Case "02"
                        Select Case MH.strStatus
                            Case "01"
                                _IsProcessing = True
                                ' ReDim to a single slot together with a pointer of -1 means the
                                ' first parsed record overwrites index 0. A reply with no data
                                ' records leaves that one default element in place.
                                ReDim _POQuickViewText(0)
                                _RecordPointer = -1
                            Case "02"
                                ' The has-data flag is set as soon as any "02" message arrives,
                                ' even one with zero records.
                                _booPOQuickViewHasData = True
                                If lngNumber_of_Records <= 0 Then
                                Else
                                    Dim lngRecordNo As Integer = 0
                                    Dim lngRecordStart As Integer = 1
                                    For lngRecordNo = 1 To lngNumber_of_Records
                                        _RecordPointer += 1
                                        ReDim Preserve _POQuickViewText(_RecordPointer)
                                        _POQuickViewText(_RecordPointer).Type = Mid(strInfo, lngRecordStart, 2)
                                        _POQuickViewText(_RecordPointer).SubType = Mid(strInfo, lngRecordStart + 2, 2)
                                        _POQuickViewText(_RecordPointer).LineNumber = Mid(strInfo, lngRecordStart + 4, 4)
                                        _POQuickViewText(_RecordPointer).SpecialSubType = Mid(strInfo, lngRecordStart + 8, 2)
                                        ' Text starts 20 characters into the record, so characters
                                        ' 11 to 20 are not read. With 120-character records, the
                                        ' second record begins at 121 and its Text at 141.
                                        _POQuickViewText(_RecordPointer).Text = Mid(strInfo, lngRecordStart + 10 + 10, 100)
                                        lngRecordStart = lngRecordStart + 120
                                    Next
                                End If
                            Case "03"
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case "04"
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case Else
                                DisplayStatus("Unknown error ocurred..")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select

                End Select
            Case "13"
                Select Case MH.strOption
                    Case "05"
                        Select Case MH.strStatus
                            Case "01"
                                _IsProcessing = True
                                _QueueRecord = Nothing
                                ' This branch starts its counter at 0 and increments after
                                ' storing, not before. The first record therefore goes to index 0
                                ' without the -1 start used by the other branches.
                                _intRecordCount = 0

                            Case "02"
                                _IsProcessing = True
                                ' The record width is not fixed here; it comes from the
                                ' M_REQ_QUEUE type for the server's data type, so the slicing
                                ' follows that layout.
                                Dim intRecordLength As Integer = TELTANORSystem.Databases.GLDSYS.M_REQ_QUEUE.GetSize(_SearchSocket.ServerDataType)

                                Dim lngB2 As Integer = 1
                                If lngNumber_of_Records <= 0 Then
                                Else
                                    For lngC = 1 To lngNumber_of_Records
                                        ReDim Preserve _QueueRecord(_intRecordCount)
                                        ' Each slot is first given a new initialized record, and
                                        ' FromString's result then replaces it. The slot therefore
                                        ' holds whatever FromString returns for that slice.
                                        _QueueRecord(_intRecordCount) = New TELTANORSystem.Databases.GLDSYS.M_REQ_QUEUE("Initialize")
                                        Dim strRecord As String = Mid(strInfo, lngB2, intRecordLength)
                                        _QueueRecord(_intRecordCount) = _QueueRecord(_intRecordCount).FromString(strRecord, _SearchSocket.ServerDataType)
                                        _intRecordCount += 1
                                        ' Advancing by the computed width keeps each slice
                                        ' aligned; a width of 100 gives slices starting at 1, 101,
                                        ' 201 and so on.
                                        lngB2 += intRecordLength
                                    Next
                                End If

                            Case "03"
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case "04"
                                DisplayStatus("")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case Else
                                DisplayStatus("Unknown error ocurred..")
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Runs when the server does not answer in time, as the alternative ending to a "03"/"04"
    ''' reply. It unsubscribes both handlers, clears _IsProcessing and closes any progress display.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        ' Each removal and the progress close have their own Try block, so an exception in one
        ' step still lets the later steps run.
        Try
            RemoveHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessDatabaseReturn
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        ' Clearing _IsProcessing here lets other requests start again even though no finishing
        ' status arrived.
        _IsProcessing = False
        DisplayStatus("Server timed out")
        Try

            TELTANORNetBase.TELTANORGlobal.CloseProgress()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Called at the end of every reply branch. It unsubscribes this form from both the command and
    ''' timeout notifications, so a late timeout cannot fire after a completed reply, and an
    ''' exception from either removal is swallowed.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        Try
            RemoveHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessDatabaseReturn
            RemoveHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Satisfies the terminator interface by ending the process at once with exit code 0; the
    ''' sender and reason are not used.
    ''' </summary>
    Public Sub TerminateApplication(ByVal sender As Object, ByVal reason As String) Implements TELTANORNetBase.ITerminator.TerminateApplication
        Environment.Exit(0)
    End Sub

    ''' <summary>
    ''' The toolbar button and the menu item share this handler. The grid to export is chosen by the
    ''' selected tab's name, and any other tab does nothing.
    ''' </summary>
    Private Sub tsbGridOutput_Click(sender As Object, e As EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        Select Case TabControl1.SelectedTab.Name
            Case TabReqQueue.Name
                grdQueueResults.OutputGrid()
            Case TabHRQueue.Name
                grdHRWFQueueResults.OutputGrid()
        End Select
    End Sub

    ''' <summary>
    ''' Progress reporting and cancellation must be enabled before RunWorkerAsync. Calling this
    ''' while the worker is still running makes RunWorkerAsync throw InvalidOperationException.
    ''' </summary>
    Private Sub StartBackgroundWorker()
        bgrMasterFiles.WorkerReportsProgress = True
        bgrMasterFiles.WorkerSupportsCancellation = True
        bgrMasterFiles.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' CancelAsync only sets CancellationPending on the worker; it relies on the cancellation
    ''' support enabled in StartBackgroundWorker, without which it throws InvalidOperationException.
    ''' </summary>
    Private Sub CancelBackgroundWorker()
        bgrMasterFiles.CancelAsync()
    End Sub

    Private Sub bgrMasterFiles_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgrMasterFiles.ProgressChanged
    End Sub

    Private Sub bgrMasterFiles_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgrMasterFiles.RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' Masterfiles are fetched only for users with queue management and only until they have been
    ''' received once. Notes, attachments and HR history are requested on every run.
    ''' </summary>
    Private Sub bgrMasterFiles_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgrMasterFiles.DoWork
        If _USERSEC_GUIPURCH.QueueManagementEnabled = True And _BackgroundMFReceived = False Then
            ' _XDSBusy serializes masterfile requests. The worker spins here until no other
            ' request holds it, then claims it before sending its own.
            While _XDSBusy = True
                Application.DoEvents()
            End While
            _XDSBusy = True
            _BackgroundMFReceived = False
            BackgroundMasterFiles()
            ' The worker waits until DoneGettingBackgroundMF sets _BackgroundMFReceived, and only
            ' then releases _XDSBusy and loads the received data into the dataset.
            While _BackgroundMFReceived = False
                Application.DoEvents()
            End While
            _XDSBusy = False
            LoadMFIntoDataSet()
        End If
        ' Both flags are reset before the fetches so that their completion can be detected afresh
        ' on each run.
        _BackgroundNOtesReceived = False
        _BackgroundAttReceived = False
        GetAttachments()
        GetHRNotes()
        GetHRWFReqHistory()
    End Sub
    ''' <summary>
    ''' Registers _XDSCBBackground as the callback target before queuing requests, so its
    ''' DoneGettingMF event reaches DoneGettingBackgroundMF. Only masterfiles whose dictionaries are
    ''' still empty are queued, and GetRequestedMF then sends them all together.
    ''' </summary>
    Private Sub BackgroundMasterFiles()
        Dim DictRequestDictionary As Dictionary(Of String, Object)
        DictRequestDictionary = New Dictionary(Of String, Object)
        TELTANORNetBase.TELTANORGlobal.RegisterXDSCallBack(_XDSCBBackground)
        If _POTypeDictionary.Count = 0 Then TELTANORNetBase.QSSXDSProxy.ADDMF("GLDSYS.M_PO_TYPE", " ")
        If _BuyerCodeDictionary.Count = 0 Then TELTANORNetBase.QSSXDSProxy.ADDMF("GLDSYS.M_BUYER_MASTER", " ")
        TELTANORNetBase.QSSXDSProxy.GetRequestedMF()
    End Sub

    ''' <summary>
    ''' For each masterfile that is still empty, SetupMF fills the request dictionary for that file,
    ''' and ReturnMFAsObjectDictionary turns it into typed objects using the socket's server data
    ''' type.
    ''' </summary>
    Private Sub DoneGettingBackgroundMF(ByVal sender As Object) Handles _XDSCBBackground.DoneGettingMF
        Dim DictRequestDictionary As Dictionary(Of String, Object)
        DictRequestDictionary = New Dictionary(Of String, Object)

        If _POTypeDictionary.Count = 0 Then
            ' The shared request dictionary is cleared before each masterfile so that entries from
            ' the previous file are not carried into the next conversion.
            DictRequestDictionary.Clear()
            TELTANORNetBase.QSSXDSProxy.SetupMF("GLDSYS.M_PO_TYPE", "POTYPE1", DictRequestDictionary, _
                                           "PotType", "No", "YES", "NO VALUE!", _
                                           "Yes", "Yes", "NO VALUE!", "Yes", "Yes", _
                                           "NO VALUE!", "")
            _POTypeDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(DictRequestDictionary, _
                                        New TELTANORSystem.Databases.GLDSYS.M_PO_TYPE(), EntryPoint.GLSocketProxy.ServerDataType)

        End If
        ' Uses the same pattern as the PO type masterfile, this time for buyer records.
        If _BuyerCodeDictionary.Count = 0 Then
            DictRequestDictionary.Clear()
            TELTANORNetBase.QSSXDSProxy.SetupMF("GLDSYS.M_BUYER_MASTER", "BUYER1", DictRequestDictionary, _
                                           "BuyBuyer", "No", "YES", "NO VALUE!", _
                                           "Yes", "Yes", "NO VALUE!", "Yes", "Yes", _
                                           "NO VALUE!", "")

            _BuyerCodeDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(DictRequestDictionary, _
                                    New TELTANORSystem.Databases.GLDSYS.M_BUYER_MASTER(), EntryPoint.GLSocketProxy.ServerDataType)


        End If
        ' This flag must be set last. It releases the wait in bgrMasterFiles_DoWork, which then
        ' reads the dictionaries.
        _BackgroundMFReceived = True
    End Sub
End Class

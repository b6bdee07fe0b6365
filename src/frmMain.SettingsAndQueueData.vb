' Saves and restores this form's queue settings, and sends the form's queue, legend,
' routing-status and PO quick-view requests to the server. Settings go through QSSXDSProxy keyed
' by section and name, and LoadSettings reads back the same "GENERAL" keys that SaveSettings
' writes. Each request method builds a fixed-width, space-padded request string and waits until no
' other request is running. It then sets _IsProcessing, prepares the shared callback object
' EntryPoint.GLSCB, attaches ProcessDatabaseReturn and HandleTimeout, and sends a
' ServerCommandInfo over a socket proxy. It then pumps Windows messages until _IsProcessing
' becomes False again, which this code never does itself.
Option Strict Off
Option Explicit On

Imports System.Net.Sockets
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.GUI.Controls

Partial Public Class frmMain
  Inherits System.Windows.Forms.Form


#Region "RegionVariables"


#End Region
#Region "RegionConstants"
#End Region

#Region "RegionForm"
#Region "RegionSaveLoadSettings"

#Region "RegionSave"

  ''' <summary>
  ''' Writes the HR queue display, the date ranges, the PO quick-view string, two grid layouts and
  ''' the form layout. Each key must match the key LoadSettings reads, or the saved value is lost on
  ''' the next load.
  ''' </summary>
  Private Sub SaveSettings()
    ' When the clear flag is set, a single update with empty section and key is sent and flushed.
    ' The method then returns, so none of the grid or form settings below are written.
    If ClearSettingsOnExit Then
      QSSXDSProxy.AddSettingsUpdate("", "", "", CStr(True), False)
      QSSXDSProxy.UpdateSettings()
      Exit Sub
    End If

    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDataDisplay", _strHRQueueDataDisplay, "HRQueueDataDisplay", False)
    ' Ranges 0 and 1 keep only their enabled flag. Ranges 2 to 5 also keep From, To and Desc,
    ' saved under names ending in index plus one. For example, _HRQueueDateRanges(2) becomes
    ' "HRQueueDRFrom3".
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDREnabled1", _
    _HRQueueDateRanges(0).RangeEnabled.ToString(), "HRQueueDREnabled1", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDREnabled2", _
    _HRQueueDateRanges(1).RangeEnabled.ToString(), "HRQueueDREnabled2", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDREnabled3", _
    _HRQueueDateRanges(2).RangeEnabled.ToString(), "HRQueueDREnabled3", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRFrom3", _
    _HRQueueDateRanges(2).RangeFrom.ToString(), "HRQueueDRFrom3", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRTo3", _
    _HRQueueDateRanges(2).RangeTo.ToString(), "HRQueueDRTo3", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRDesc3", _
    _HRQueueDateRanges(2).RangeDesc.ToString(), "HRQueueDRDesc3", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDREnabled4", _
    _HRQueueDateRanges(3).RangeEnabled.ToString(), "HRQueueDREnabled4", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRFrom4", _
    _HRQueueDateRanges(3).RangeFrom.ToString(), "HRQueueDRFrom4", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRTo4", _
    _HRQueueDateRanges(3).RangeTo.ToString(), "HRQueueDRTo4", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRDesc4", _
    _HRQueueDateRanges(3).RangeDesc.ToString(), "HRQueueDRDesc4", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDREnabled5", _
    _HRQueueDateRanges(4).RangeEnabled.ToString(), "HRQueueDREnabled5", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRFrom5", _
    _HRQueueDateRanges(4).RangeFrom.ToString(), "HRQueueDRFrom5", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRTo5", _
    _HRQueueDateRanges(4).RangeTo.ToString(), "HRQueueDRTo5", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRDesc5", _
    _HRQueueDateRanges(4).RangeDesc.ToString(), "HRQueueDRDesc5", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDREnabled6", _
    _HRQueueDateRanges(5).RangeEnabled.ToString(), "HRQueueDREnabled6", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRFrom6", _
    _HRQueueDateRanges(5).RangeFrom.ToString(), "HRQueueDRFrom6", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRTo6", _
    _HRQueueDateRanges(5).RangeTo.ToString(), "HRQueueDRTo6", False)
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "HRQueueDRDesc6", _
    _HRQueueDateRanges(5).RangeDesc.ToString(), "HRQueueDRDesc6", False)

    ' The quick-view state is turned into a string before saving. LoadSettings reads it back into
    ' POQuickPeakSettings with a default of nine "Y" characters.
    POQuickPeakSettings = _POQuickViewInfo.ToString()
    QSSXDSProxy.AddSettingsUpdate("GENERAL", "POQuickPeakSettings", POQuickPeakSettings, "POQuickPeakSettings", False)

    ' The last argument is the storage key. grdQueueResults is read back under the same key in
    ' LoadSettings.
    TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveGridSettings(grdQueueResults, True, False, False, "grdQueueResults")
    TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveGridSettings(grdHRWFQueueResults, True, False, False, "HRWFQueueGrid")
    TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")


  End Sub

#End Region
#Region "RegionLoad"

  ''' <summary>
  ''' Restores the values written by SaveSettings, passing a default for any key that has not been
  ''' saved yet.
  ''' </summary>
  Private Sub LoadSettings()

    _strHRQueueDataDisplay = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDataDisplay", "")
    ' Boolean.ToString writes "True" or "False", which CBool reads back. Any other stored text
    ' makes CBool throw, because nothing here catches the error. Ranges 0 and 1 default to enabled
    ' and ranges 2 to 5 default to disabled.
    _HRQueueDateRanges(0).RangeEnabled = CBool(QSSXDSProxy.SettingValue("GENERAL", "HRQueueDREnabled1", "True"))
    _HRQueueDateRanges(1).RangeEnabled = CBool(QSSXDSProxy.SettingValue("GENERAL", "HRQueueDREnabled2", "True"))
    _HRQueueDateRanges(2).RangeEnabled = CBool(QSSXDSProxy.SettingValue("GENERAL", "HRQueueDREnabled3", "False"))
    ' From, To and Desc are kept as the stored strings and default to empty, so a range that was
    ' never saved has blank bounds.
    _HRQueueDateRanges(2).RangeFrom = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRFrom3", "")
    _HRQueueDateRanges(2).RangeTo = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRTo3", "")
    _HRQueueDateRanges(2).RangeDesc = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRDesc3", "")
    _HRQueueDateRanges(3).RangeEnabled = CBool(QSSXDSProxy.SettingValue("GENERAL", "HRQueueDREnabled4", "False"))
    _HRQueueDateRanges(3).RangeFrom = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRFrom4", "")
    _HRQueueDateRanges(3).RangeTo = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRTo4", "")
    _HRQueueDateRanges(3).RangeDesc = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRDesc4", "")
    _HRQueueDateRanges(4).RangeEnabled = CBool(QSSXDSProxy.SettingValue("GENERAL", "HRQueueDREnabled5", "False"))
    _HRQueueDateRanges(4).RangeFrom = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRFrom5", "")
    _HRQueueDateRanges(4).RangeTo = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRTo5", "")
    _HRQueueDateRanges(4).RangeDesc = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRDesc5", "")
    _HRQueueDateRanges(5).RangeEnabled = CBool(QSSXDSProxy.SettingValue("GENERAL", "HRQueueDREnabled6", "False"))
    _HRQueueDateRanges(5).RangeFrom = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRFrom6", "")
    _HRQueueDateRanges(5).RangeTo = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRTo6", "")
    _HRQueueDateRanges(5).RangeDesc = QSSXDSProxy.SettingValue("GENERAL", "HRQueueDRDesc6", "")

    ' The value is only assigned here; this method does not turn it back into _POQuickViewInfo.
    POQuickPeakSettings = QSSXDSProxy.SettingValue("GENERAL", "POQuickPeakSettings", "YYYYYYYYY")

    ' Only grdQueueResults and the form layout are restored here.
    TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadGridSettings(grdQueueResults, True, False, False, "grdQueueResults")
    TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 1058, 685, "")

  End Sub

#End Region

#End Region

  ''' <summary>Get all records in the queue for this district</summary>
  Protected Friend Function GetQueueRecords() As String()

    Dim strReturn() As String = Nothing

    Dim stmpPOReq As String = ""

    Try

      ' The request is 22 spaces, with the user's district number written over the first two
      ' characters. Mid$ never changes the string's length, so a longer district value is cut to
      ' two characters. Any exception while building the request is swallowed, and the request is
      ' still sent as built so far.
      stmpPOReq = stmpPOReq.PadRight(22, " "c)
      Mid$(stmpPOReq, 1, 2) = TELTANORClass.UserDiNo

    Catch ex As System.Exception
    End Try

    ' Waits for any earlier request to finish so that only one command uses the shared callback at
    ' a time. DoEvents keeps the UI and callbacks running, so other event handlers can run inside
    ' this loop.
    Do While _IsProcessing
      Application.DoEvents()
    Loop
    ' The flag is set before sending. The wait loop below only exits once something else sets it
    ' back to False.
    _IsProcessing = True

    ' Prepares the shared callback object for this request: caching off, records reset, status
    ' messages shown.
    EntryPoint.GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
    EntryPoint.GLSCB.ResetRecords()
    EntryPoint.GLSCB.SuppressStatus = False

    DisplayStatus("Registering Callback Delegate..")

    ' The handlers are attached on every call to this method, as in each request method in this
    ' class.
    AddHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessDatabaseReturn
    AddHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout

    DisplayStatus("Sending update to server..")

    ' This method always uses the application-wide proxy, and stores it in _SearchSocket as the
    ' proxy last sent on.
    Dim oSocket As TELTANORNetBase.TELTANORSocketProxy = EntryPoint.GLSocketProxy
    _SearchSocket = oSocket
    ' Add in the criteria for table number and row number
    oSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("GLD", "GLPXCM",
                                                                                             "GENERAL")

    ' The two codes after the task info, here "13" and "05", are what set this request apart from
    ' the others in the class, along with the request string.
    oSocket.CommandInfo = New ServerCommandInfo(oSocket.TaskInfo, "13", "05", "00", "N", stmpPOReq)

    ' send the message
    oSocket.SendCommand(oSocket.TaskInfo, oSocket.CommandInfo)


    DisplayStatus("Getting queue records for district...")

    ' Blocks the caller, while pumping messages, until the reply or timeout processing clears
    ' _IsProcessing.
    Do While _IsProcessing
      Application.DoEvents()
    Loop

    DisplayStatus("")

    Return strReturn

  End Function


  ''' <summary>
  ''' Same request pattern as GetQueueRecords, but with a 30-character request and command codes
  ''' "03" and "15".
  ''' </summary>
  Protected Friend Function RoutingStatus() As String()

    Dim strReturn() As String = Nothing

    Dim stmpPOReq As String = ""

    Try

      ' Only the district number is filled in; the remaining 28 characters are sent as spaces.
      stmpPOReq = stmpPOReq.PadRight(30, " "c)
      Mid$(stmpPOReq, 1, 2) = TELTANORClass.UserDiNo

    Catch ex As System.Exception
    End Try

    Do While _IsProcessing
      Application.DoEvents()
    Loop
    _IsProcessing = True

    EntryPoint.GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
    EntryPoint.GLSCB.ResetRecords()
    EntryPoint.GLSCB.SuppressStatus = False

    DisplayStatus("Registering Callback Delegate..")

    AddHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessDatabaseReturn
    AddHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout

    DisplayStatus("Sending update to server..")

    Dim oSocket As TELTANORNetBase.TELTANORSocketProxy = EntryPoint.GLSocketProxy
    _SearchSocket = oSocket
    ' Add in the criteria for table number and row number
    oSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("GLD", "GLPXCM",
                                                                                             "GENERAL")

    oSocket.CommandInfo = New ServerCommandInfo(oSocket.TaskInfo, "03", "15", "00", "N", stmpPOReq)

    ' send the message
    oSocket.SendCommand(oSocket.TaskInfo, oSocket.CommandInfo)


    DisplayStatus("Update sent waiting for server..")

    Do While _IsProcessing
      Application.DoEvents()
    Loop

    DisplayStatus("")

    Return strReturn

  End Function

  ''' <summary>
  ''' getQueueData - complete query for the initial queue display
  ''' </summary>
  ''' <param name="SearchSocket">TCP socket ref</param>
  ''' <returns>String containing data</returns>
  Protected Friend Function getQueueData(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy) As String()
    'This module handles the initial querry for data from the Queue.
    Dim strReturn() As String = Nothing
    ' The request is 120 characters: district in positions 1–2, queue year in 3–4, and an optional
    ' queue name in 21–32.
    Dim stmpPOReq As String = ""

    Try
      ' get query - For all Agency Purchases
      stmpPOReq = stmpPOReq.PadRight(120, " "c)
      Mid$(stmpPOReq, 1, 2) = TELTANORClass.UserDiNo
      Mid$(stmpPOReq, 3, 2) = _QueueCurrentYear
      ' The queue name is padded to 12 so it blanks the whole field, and Mid$ cuts a longer name
      ' to 12 characters. If strSuperuserQueue is Nothing, Trim throws and the catch below leaves
      ' the field blank.
      If strSuperuserQueue.Trim() <> "" Then Mid$(stmpPOReq, 21, 12) = _
      strSuperuserQueue.PadRight(12, " "c)
    Catch ex As System.Exception
    End Try

    Do While _IsProcessing
      Application.DoEvents()
    Loop
    _IsProcessing = True
    EntryPoint.GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
    EntryPoint.GLSCB.ResetRecords()
    EntryPoint.GLSCB.SuppressStatus = False
    DisplayStatus("Registering Callback Delegate..")

    AddHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessDatabaseReturn
    AddHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout

    DisplayStatus("Sending query to server..")

    ' The caller's proxy is used and kept in _SearchSocket. Its TaskInfo and CommandInfo are
    ' overwritten by the next two lines.
    _SearchSocket = SearchSocket
    _SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("GLD", "GLPXCM",
                                                                                                   "GENERAL")
    ' Same layout as the legend request, but with command codes "03" and "01".
    _SearchSocket.CommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, "03", "01", "00", "N", stmpPOReq)
    ' send the message
    _SearchSocket.SendCommand(_SearchSocket.TaskInfo, _SearchSocket.CommandInfo)


    DisplayStatus("Query sent waiting for server..")

    ' The method returns only after _IsProcessing is cleared elsewhere, so a reply that never
    ' clears it keeps this loop running.
    Do While _IsProcessing
      Application.DoEvents()
    Loop

    DisplayStatus("")

    Return strReturn
  End Function


  ''' <summary>getLegendData - Get legend data</summary>
  ''' <param name="SearchSocket">socket reference</param>
  ''' <returns>string containing data</returns>
  Protected Friend Function getLegendData(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy) As String()
    Dim strReturn() As String = Nothing
    Dim stmpPOReq As String = ""

    Try
      ' get query - For all Agency Purchases
      stmpPOReq = stmpPOReq.PadRight(120, " "c)
      ' User DIstrict Number
      Mid$(stmpPOReq, 1, 2) = TELTANORClass.UserDiNo
      Mid$(stmpPOReq, 3, 2) = _QueueCurrentYear
      ' IsNumeric checks the two characters actually written. For example, an empty
      ' _QueueCurrentYear writes nothing, leaves "  " in positions 3–4, and fails the check.
      If Not IsNumeric(stmpPOReq.Substring(0, 2)) Then
        Mid$(stmpPOReq, 1, 2) = TELTANORClass.UserDiNo
      End If

      ' A blank or non-numeric _QueueCurrentYear is replaced by TELTANORClass.UserYear.
      If Not IsNumeric(stmpPOReq.Substring(2, 2)) Then
        Mid$(stmpPOReq, 3, 2) = TELTANORClass.UserYear
      End If
      ' The queue-name field works as in getQueueData, so the legend and queue requests share the
      ' same 120-character layout.
      If strSuperuserQueue.Trim() <> "" Then Mid$(stmpPOReq, 21, 12) = _
      strSuperuserQueue.PadRight(12, " "c)

    Catch ex As System.Exception
    End Try

    Do While _IsProcessing
      Application.DoEvents()
    Loop
    _IsProcessing = True

    EntryPoint.GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
    EntryPoint.GLSCB.ResetRecords()
    EntryPoint.GLSCB.SuppressStatus = False

    DisplayStatus("Registering Callback Delegate..")

    AddHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessDatabaseReturn
    AddHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout

    DisplayStatus("Sending query to server..")

    _SearchSocket = SearchSocket
    _SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("GLD", "GLPXCM",
                                                                                                   "GENERAL")
    _SearchSocket.CommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, "03", "02", "00", "N", stmpPOReq)
    ' send the message
    _SearchSocket.SendCommand(_SearchSocket.TaskInfo, _SearchSocket.CommandInfo)


    DisplayStatus("Query sent waiting for server..")

    Do While _IsProcessing
      Application.DoEvents()
    Loop

    DisplayStatus("")

    Return strReturn

  End Function

  ''' <summary>
  ''' Requests one record for the selected request number, for the PO quick view, using command
  ''' codes "05" and "02".
  ''' </summary>
  Private Function GetPOQuickViewData() As String
    ' Skips the server call and returns "" when the last lookup recorded no PO number and its
    ' stored request number equals QueueSelectedReq.
    If _LastPOQuickViewPONum = "" AndAlso _LastPOQuickViewReqNum = QueueSelectedReq Then
      Return ""
    End If
    ' The has-data flag is cleared before the query, so it is False unless reply processing sets
    ' it again.
    _booPOQuickViewHasData = False

    Dim strReturn As String = Nothing
    Dim stmpPOReq As String = ""
    ' The 84-character request gets the district in 1–2, then up to four year characters from
    ' position 3. It then gets the request number, zero-padded to 10, in positions 5–14, which
    ' overwrites year positions 5–6. For example, req "1234" becomes "0000001234". Positions 15–24
    ' stay spaces, because assigning an empty string through Mid$ replaces nothing.
    Try
      ' get query 1 record for PO num to process views
      stmpPOReq = stmpPOReq.PadRight(84, " "c)
      ' District
      Mid$(stmpPOReq, 1, 2) = TELTANORClass.UserDiNo
      ' FY
      Mid$(stmpPOReq, 3, 4) = _QueueCurrentYear
      ' Req Num
      Mid$(stmpPOReq, 5, 10) = QueueSelectedReq.Trim().PadLeft(10, "0"c)
      ' Req AC
      Mid$(stmpPOReq, 15, 10) = ""

      ' Records what this lookup was for; the early-return test above compares against these
      ' values.
      _LastPOQuickViewPONum = ""
      _LastPOQuickViewReqNum = QueueSelectedReq.Trim().PadLeft(10, "0"c)
    Catch e As Exception
      'do nothing
    End Try

    Do While _IsProcessing
      Application.DoEvents()
    Loop
    _IsProcessing = True
    EntryPoint.GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
    EntryPoint.GLSCB.ResetRecords()
    EntryPoint.GLSCB.SuppressStatus = False

    DisplayStatus("Registering Callback Delegate..")

    AddHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessDatabaseReturn
    AddHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout

    DisplayStatus("Sending query to server..")

    ' Like GetQueueRecords, this uses the application-wide proxy rather than a caller-supplied
    ' one.
    _SearchSocket = EntryPoint.GLSocketProxy
    _SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("GLD", "GLPXCM",
                                                                                                   "GENERAL")
    _SearchSocket.CommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, "05", "02", "00", "N", stmpPOReq)
    ' send the message
    _SearchSocket.SendCommand(_SearchSocket.TaskInfo, _SearchSocket.CommandInfo)

    DisplayStatus("Query sent waiting for server..")

    ' As in the other request methods, control returns only after _IsProcessing is cleared by code
    ' outside this method.
    Do While _IsProcessing
      Application.DoEvents()
    Loop

    DisplayStatus("")

    Return strReturn
  End Function

#End Region
End Class

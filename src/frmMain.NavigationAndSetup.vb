' Drives navigation among the checked rows of the main form's two queue grids and performs the
' form's UI setup. Each grid helper picks its target from the selected tab: the requisition tab
' maps to grdQueueResults, the HR tab maps to grdHRWFQueueResults, and any other tab leaves a
' newly constructed grid, so the helpers read that grid instead. Column 0 of each grid holds the
' check flag, read with CBool. The four *ButtonEnabled functions combine GridHasCheckedRow,
' GridFirstCheckedRow, GridLastCheckedRow and the current row, and the four MoveTo* subs scan
' column 0 and then call EnableDisableFields. Status-bar progress runs through handlers that swap
' their own subscriptions on EntryPoint.GLSSCB, going from start to progress to close and back.
#Region "Option Statements"

Option Explicit On
Option Strict On

#End Region

#Region "Imports Statements"

Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANOREventArgs

#End Region

Partial Public Class frmMain
    Inherits Form
    Implements ITerminator

#Region "Class Variables"

#End Region

    ''' <summary>
    ''' Empties whichever queue the selected tab shows: the requisition grid's rows directly, and
    ''' the HR queue through its backing table _dtHRWFQueue rather than through the grid. Any other
    ''' tab does nothing, and every exception is swallowed.
    ''' </summary>
    Private Sub ClearGrid()
        Try

            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case TabReqQueue.Name
                    DirectCast(Me.grdQueueResults, DataGridView).Rows.Clear()
                Case TabHRQueue.Name
                    _dtHRWFQueue.Rows.Clear()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Public Function FirstButtonEnabled() As Boolean
        ' For tabs other than the two queues, this freshly constructed grid stays in place and the
        ' checks below read it instead.
        Dim tmpgrdQueueResults As New TELTANORGridNET

        'SELECT QUEUE TO WORK WITH 
        Dim strTabName As String = TabControl1.SelectedTab.Name
        Select Case strTabName
            Case TabReqQueue.Name
                tmpgrdQueueResults = grdQueueResults
            Case TabHRQueue.Name
                tmpgrdQueueResults = grdHRWFQueueResults

        End Select


        ' Starts at False, and every nested condition must hold before it turns True.
        FirstButtonEnabled = False
        ' Requires at least one checked row and at least two grid rows. First and last checked
        ' indexes that are equal mean only one row is checked, so there is nowhere to move.
        If GridHasCheckedRow() Then
            If DirectCast(tmpgrdQueueResults, DataGridView).RowCount >= 2 Then
                Dim FirstChkRow As Integer = GridFirstCheckedRow()
                Dim LastChkRow As Integer = GridLastCheckedRow()
                If LastChkRow <> FirstChkRow Then
                    ' Enables only when the current row is not the first checked row. With rows 1,
                    ' 3 and 5 checked, a current row of 3 gives True and a current row of 1 gives
                    ' False.
                    If tmpgrdQueueResults.GetCurrentRow() <> FirstChkRow Then
                        FirstButtonEnabled = True
                    End If
                End If
            End If
        End If
    End Function

    Public Function NextButtonEnabled() As Boolean
        Dim tmpgrdQueueResults As New TELTANORGridNET

        'SELECT QUEUE TO WORK WITH 
        Dim strTabName As String = TabControl1.SelectedTab.Name
        Select Case strTabName
            Case TabReqQueue.Name
                tmpgrdQueueResults = grdQueueResults
            Case TabHRQueue.Name
                tmpgrdQueueResults = grdHRWFQueueResults

        End Select


        NextButtonEnabled = False
        If GridHasCheckedRow() Then
            If DirectCast(tmpgrdQueueResults, DataGridView).RowCount >= 2 Then
                Dim FirstChkRow As Integer = GridFirstCheckedRow()
                Dim LastChkRow As Integer = GridLastCheckedRow()
                If LastChkRow <> FirstChkRow Then
                    ' Next stays enabled while the current row lies before the last checked row.
                    ' With rows 1, 3 and 5 checked, a current row of 3 or an unchecked row 2 gives
                    ' True, while a current row of 5 or 6 gives False.
                    If tmpgrdQueueResults.GetCurrentRow() < LastChkRow Then
                        NextButtonEnabled = True
                    End If
                End If
            End If
        End If
    End Function

    Public Function PreviousButtonEnabled() As Boolean
        Dim tmpgrdQueueResults As New TELTANORGridNET

        'SELECT QUEUE TO WORK WITH 
        Dim strTabName As String = TabControl1.SelectedTab.Name
        Select Case strTabName
            Case TabReqQueue.Name
                tmpgrdQueueResults = grdQueueResults
            Case TabHRQueue.Name
                tmpgrdQueueResults = grdHRWFQueueResults

        End Select


        PreviousButtonEnabled = False
        If GridHasCheckedRow() Then
            If DirectCast(tmpgrdQueueResults, DataGridView).RowCount >= 2 Then
                Dim FirstChkRow As Integer = GridFirstCheckedRow()
                Dim LastChkRow As Integer = GridLastCheckedRow()
                If LastChkRow <> FirstChkRow Then
                    ' Mirrors Next on the other side. With rows 2 and 4 checked, a current row of
                    ' 3 gives True, while a current row of 2 or 0 gives False.
                    If tmpgrdQueueResults.GetCurrentRow() > FirstChkRow Then
                        PreviousButtonEnabled = True
                    End If
                End If
            End If
        End If
    End Function

    Public Function LastButtonEnabled() As Boolean
        Dim tmpgrdQueueResults As New TELTANORGridNET

        'SELECT QUEUE TO WORK WITH 
        Dim strTabName As String = TabControl1.SelectedTab.Name
        Select Case strTabName
            Case TabReqQueue.Name
                tmpgrdQueueResults = grdQueueResults
            Case TabHRQueue.Name
                tmpgrdQueueResults = grdHRWFQueueResults

        End Select


        LastButtonEnabled = False
        If GridHasCheckedRow() Then
            If DirectCast(tmpgrdQueueResults, DataGridView).RowCount >= 2 Then
                Dim FirstChkRow As Integer = GridFirstCheckedRow()
                Dim LastChkRow As Integer = GridLastCheckedRow()
                If LastChkRow <> FirstChkRow Then
                    ' Tests inequality only, so a current row after the last checked row also
                    ' enables Last. With rows 1 and 3 checked, a current row of 7 gives True.
                    If tmpgrdQueueResults.GetCurrentRow() <> LastChkRow Then
                        LastButtonEnabled = True
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the index of the first row whose column 0 converts to True. The result is 0 when
    ''' nothing is checked or when CBool fails on a cell, which is indistinguishable from row 0
    ''' being checked, so callers test GridHasCheckedRow first.
    ''' </summary>
    Private Function GridFirstCheckedRow() As Integer
        GridFirstCheckedRow = 0
        Try
            Dim tmpgrdQueueResults As New TELTANORGridNET

            'SELECT QUEUE TO WORK WITH 
            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case TabReqQueue.Name
                    tmpgrdQueueResults = grdQueueResults
                Case TabHRQueue.Name
                    tmpgrdQueueResults = grdHRWFQueueResults

            End Select


            Dim intGridRowIndex As Integer = 0
            For intGridRowIndex = 0 To DirectCast(tmpgrdQueueResults, DataGridView).RowCount - 1
                If CBool(tmpgrdQueueResults.GetCellValue(0, intGridRowIndex)) Then
                    GridFirstCheckedRow = intGridRowIndex
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

    Private Function GridLastCheckedRow() As Integer
        GridLastCheckedRow = 0
        Try
            Dim tmpgrdQueueResults As New TELTANORGridNET

            'SELECT QUEUE TO WORK WITH 
            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case TabReqQueue.Name
                    tmpgrdQueueResults = grdQueueResults
                Case TabHRQueue.Name
                    tmpgrdQueueResults = grdHRWFQueueResults

            End Select

            Dim intGridRowIndex As Integer = 0
            ' Scans every row without stopping early, overwriting the result so the last match
            ' wins. With rows 1 and 4 checked, the result is 1 and then 4. A conversion failure
            ' partway through keeps the last match found before it.
            For intGridRowIndex = 0 To DirectCast(tmpgrdQueueResults, DataGridView).RowCount - 1
                If CBool(tmpgrdQueueResults.GetCellValue(0, intGridRowIndex)) Then
                    GridLastCheckedRow = intGridRowIndex
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Jumps to the first checked row. Every path, whether no row is checked, no match is found or
    ''' an exception occurs, still ends in EnableDisableFields.
    ''' </summary>
    Public Sub MoveToFirstInGrid()
        Try
            If Not GridHasCheckedRow() Then
                EnableDisableFields()

                Exit Sub
            End If
            Dim tmpgrdQueueResults As New TELTANORGridNET

            'SELECT QUEUE TO WORK WITH 
            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case TabReqQueue.Name
                    tmpgrdQueueResults = grdQueueResults
                Case TabHRQueue.Name
                    tmpgrdQueueResults = grdHRWFQueueResults
            End Select
            Dim intGridRowIndex As Integer = 0
            ' EndEdit commits an in-progress checkbox edit so that the scan reads the value the
            ' user just clicked.
            DirectCast(tmpgrdQueueResults, DataGridView).EndEdit()
            For intGridRowIndex = 0 To DirectCast(tmpgrdQueueResults, DataGridView).RowCount - 1
                If CBool(tmpgrdQueueResults.GetCellValue(0, intGridRowIndex)) Then
                    tmpgrdQueueResults.GoToRow(intGridRowIndex)
                    EnableDisableFields()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
        EnableDisableFields()
    End Sub

    Public Sub MoveToPreviousInGrid()
        Try
            If Not GridHasCheckedRow() Then
                EnableDisableFields()

                Exit Sub
            End If
            Dim tmpgrdQueueResults As New TELTANORGridNET

            'SELECT QUEUE TO WORK WITH 
            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case TabReqQueue.Name
                    tmpgrdQueueResults = grdQueueResults
                Case TabHRQueue.Name
                    tmpgrdQueueResults = grdHRWFQueueResults
            End Select
            Dim intGridRowIndex As Integer = 0
            DirectCast(tmpgrdQueueResults, DataGridView).EndEdit()
            ' Searches backward starting just above RowIndex. On row 0 the loop never runs and the
            ' position is unchanged. With RowIndex 5 and rows 1 and 3 checked, it moves to row 3.
            For intGridRowIndex = tmpgrdQueueResults.RowIndex - 1 To 0 Step -1
                If CBool(tmpgrdQueueResults.GetCellValue(0, intGridRowIndex)) Then
                    tmpgrdQueueResults.GoToRow(intGridRowIndex)
                    EnableDisableFields()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
        EnableDisableFields()
    End Sub

    Public Sub MoveToNextInGrid()
        Try
            If Not GridHasCheckedRow() Then
                EnableDisableFields()

                Exit Sub
            End If
            Dim tmpgrdQueueResults As New TELTANORGridNET

            'SELECT QUEUE TO WORK WITH 
            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case TabReqQueue.Name
                    tmpgrdQueueResults = grdQueueResults
                Case TabHRQueue.Name
                    tmpgrdQueueResults = grdHRWFQueueResults
            End Select
            Dim intGridRowIndex As Integer = 0
            DirectCast(tmpgrdQueueResults, DataGridView).EndEdit()
            ' Searches forward starting just below RowIndex. On the final row the loop never runs.
            ' With RowIndex 3 and rows 1, 3 and 6 checked, it moves to row 6, skipping the current
            ' row even though it is checked.
            For intGridRowIndex = tmpgrdQueueResults.RowIndex + 1 To DirectCast(tmpgrdQueueResults, DataGridView).RowCount - 1
                If CBool(tmpgrdQueueResults.GetCellValue(0, intGridRowIndex)) Then
                    tmpgrdQueueResults.GoToRow(intGridRowIndex)
                    EnableDisableFields()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
        EnableDisableFields()
    End Sub

    Public Sub MoveToLastInGrid()
        Try
            If Not GridHasCheckedRow() Then
                EnableDisableFields()

                Exit Sub
            End If
            Dim tmpgrdQueueResults As New TELTANORGridNET

            'SELECT QUEUE TO WORK WITH 
            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case TabReqQueue.Name
                    tmpgrdQueueResults = grdQueueResults
                Case TabHRQueue.Name
                    tmpgrdQueueResults = grdHRWFQueueResults
            End Select
            Dim intGridRowIndex As Integer = 0
            DirectCast(tmpgrdQueueResults, DataGridView).EndEdit()
            ' Scanning backward from the final row makes the first hit the last checked row.
            For intGridRowIndex = DirectCast(tmpgrdQueueResults, DataGridView).RowCount - 1 To 0 Step -1
                If CBool(tmpgrdQueueResults.GetCellValue(0, intGridRowIndex)) Then
                    tmpgrdQueueResults.GoToRow(intGridRowIndex)
                    EnableDisableFields()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
        EnableDisableFields()
    End Sub

    ''' <summary>
    ''' The presence test uses GridHasCheckedRow, which reads the selected tab's grid. The commit,
    ''' the scan and the move act on qgrid. The function moves qgrid to its first checked row and
    ''' returns True. It shows the message only when booGiveError is set and nothing is checked, and
    ''' an exception during the scan leaves the result False.
    ''' </summary>
    Public Function QueueRowSelected(booGiveError As Boolean, ByVal qgrid As TELTANORGridNET) As Boolean
        QueueRowSelected = False
        DirectCast(qgrid, DataGridView).EndEdit()
        If Not GridHasCheckedRow() Then
            If booGiveError Then
                MsgBox("You must select a row in the Queue grid.")
            End If
        Else
            Dim intGridRowIndex As Integer = 0
            Try
                For intGridRowIndex = 0 To DirectCast(qgrid, DataGridView).RowCount - 1
                    If CBool(qgrid.GetCellValue(0, intGridRowIndex)) Then
                        qgrid.GoToRow(intGridRowIndex)

                        QueueRowSelected = True
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Function

    ''' <summary>
    ''' Unchecks column 0 of the current row, steps to a neighbouring row and back, unchecks again
    ''' and commits the edit. Every path returns the same value, so callers can rely only on the
    ''' side effects.
    ''' </summary>
    Public Function ClearCheckForRow() As String
        Dim tmpgrdQueueResults As New TELTANORGridNET

        'SELECT QUEUE TO WORK WITH 
        Dim strTabName As String = TabControl1.SelectedTab.Name
        Select Case strTabName
            Case TabReqQueue.Name
                tmpgrdQueueResults = grdQueueResults
            Case TabHRQueue.Name
                tmpgrdQueueResults = grdHRWFQueueResults
        End Select
        Try
            tmpgrdQueueResults.SetCellValue(0, tmpgrdQueueResults.RowIndex, False)
        Catch ex As Exception

        End Try
        Try
            ' Row 0 has no row above it, so the code steps down and then up. Otherwise it steps up
            ' and then down, and in both cases the current row ends where it started. For example,
            ' RowIndex 4 goes to 3 and then back to 4. If GoToRow throws, the Catch skips the
            ' return step.
            If tmpgrdQueueResults.RowIndex = 0 Then
                tmpgrdQueueResults.GoToRow(tmpgrdQueueResults.RowIndex + 1)
                tmpgrdQueueResults.GoToRow(tmpgrdQueueResults.RowIndex - 1)
            Else
                tmpgrdQueueResults.GoToRow(tmpgrdQueueResults.RowIndex - 1)
                tmpgrdQueueResults.GoToRow(tmpgrdQueueResults.RowIndex + 1)

            End If
        Catch ex As Exception

        End Try
        Try
            ' The second unchecking targets whichever row is current after the round trip.
            tmpgrdQueueResults.SetCellValue(0, tmpgrdQueueResults.RowIndex, False)
        Catch ex As Exception

        End Try
        DirectCast(tmpgrdQueueResults, DataGridView).EndEdit()
        Return ""
    End Function

    ''' <summary>
    ''' Returns True as soon as any row's column 0 converts to True, after committing any pending
    ''' edit. An exception during the scan leaves the result False. The button functions and the
    ''' move subs all depend on it.
    ''' </summary>
    Public Function GridHasCheckedRow() As Boolean
        Dim tmpgrdQueueResults As New TELTANORGridNET

        'SELECT QUEUE TO WORK WITH 
        Dim strTabName As String = TabControl1.SelectedTab.Name
        Select Case strTabName
            Case TabReqQueue.Name
                tmpgrdQueueResults = grdQueueResults
            Case TabHRQueue.Name
                tmpgrdQueueResults = grdHRWFQueueResults
        End Select

        GridHasCheckedRow = False
        DirectCast(tmpgrdQueueResults, DataGridView).EndEdit()
        Try
            Dim intGridRowIndex As Integer = 0
            For intGridRowIndex = 0 To DirectCast(tmpgrdQueueResults, DataGridView).RowCount - 1
                If CBool(tmpgrdQueueResults.GetCellValue(0, intGridRowIndex)) Then
                    GridHasCheckedRow = True
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

#Region "Event Functions"

    Private Sub tsmClearSettings_Click(sender As Object, e As EventArgs) Handles tsmClearSettings.Click
        Dim msgSB As New StringBuilder
        msgSB.AppendLine("This action will delete all your custom settings for this application.")
        msgSB.AppendLine("Are you sure you want to proceed?")

        ' Only records the answer in ClearSettingsOnExit and deletes nothing here. DefaultButton2
        ' makes No the default, and answering No sets the flag back to False even after an earlier
        ' Yes.
        ClearSettingsOnExit = MsgBox(msgSB.ToString(), MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Confirm Settings Deletion") = MsgBoxResult.Yes

    End Sub

    Private Sub mnuUserSecurity_Click(sender As Object, e As EventArgs) Handles mnuUserSecurity.Click
    End Sub

    Private Sub tsmAbout_Click(sender As Object, e As EventArgs) Handles tsmAbout.Click
        EntryPoint.ShowAbout()
    End Sub

    Private Sub tsbPrintScreen_Click(sender As Object, e As System.EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click

        ' Handles both the toolbar button and the menu item.
        TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub

    Private Sub tsmExit_Click(sender As System.Object, e As System.EventArgs) Handles tsmExit.Click
        Me.Close()

    End Sub
    Private Sub tsmShowStatus_Click(sender As Object, e As EventArgs) Handles tsmShowStatus.Click
        ' Passes a fixed window title to ShowStatus.
        TELTANORGlobal.ShowStatus("Warrant Management Client-Server Status")
    End Sub


#End Region

#Region " User Define Form Set up "
    Private Sub setupFormCaption()

        ' Sets the caption only when the district is non-blank after Trim. A blank district leaves
        ' the caption unchanged.
        If modGlobal.CurrentDistrict.Trim() <> "" Then
            Try
                Dim strDistrict As String = DistrictRecord.DisplayDistrict(modGlobal.CurrentDistrict, modGlobal.CurrentYear)
                CoreRoutines.SetupFormCaption(Me, TELTANORGlobal.ApplicationFriendlyName, strDistrict)
            Catch ex As Exception
                ' Used when DisplayDistrict or the first SetupFormCaption call throws. This
                ' caption falls back to UserDiNo followed by " - NO NAME".
                CoreRoutines.SetupFormCaption(Me, TELTANORGlobal.ApplicationFriendlyName, TELTANORClass.UserDiNo & " - NO NAME")
            End Try
        End If
    End Sub

    Private Sub EnableDisableFields()

        ' Keeps the requisition tab only when all four conditions hold: queue management is
        ' enabled, the user is a remote entry user, routing is enabled, and the error type is "Y"
        ' or "W". Because it uses And rather than AndAlso, every operand is evaluated. The move
        ' subs call this after each navigation, so the test is reapplied every time.
        If Not (_USERSEC_GUIPURCH.QueueManagementEnabled = True And
                _USERSEC_GUIPURCH.RemoteEntryUser = True And
                modGlobal.booRoutingEnabled = True And
                (modGlobal.DIYRPOXDSecurity.QueueMangErrorType = "Y" Or modGlobal.DIYRPOXDSecurity.QueueMangErrorType = "W")) Then

            TabControl1.TabPages.Remove(TabReqQueue)
        End If

        ' The three toggle-year menu items always share one visibility setting.
        If DIYRPOXDSecurity.ToggleYearsEnabled = True Then
            Me.mnuToggleYear.Visible = True
            Me.mnuToggleYear1.Visible = True
            Me.mnuToggleYear2.Visible = True
        Else
            Me.mnuToggleYear.Visible = False
            Me.mnuToggleYear1.Visible = False
            Me.mnuToggleYear2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Creates the status-strip manager for this form and keeps its progress panel in tspStatus.
    ''' The progress handlers below use ssManager, so this must run before any progress event
    ''' arrives.
    ''' </summary>
    Private Sub setUpStatusStrips()
        ssManager = New TELTANORStatusStripManager(Me)
        ssManager.SetUpStatusStrips(True, True, True, True, True, True, True, True, True, TELTANORStatusStripMode.ApplyAll, DATA_FORM_MODE.ViewMode)
        tspStatus = ssManager.ProgressbarPanel
        ' Hides the data-access-mode panel.
        ssManager.DataAccessModePanel.Visible = False
    End Sub


    Private Sub SetupIcons()
        ' Each toolbar button and its matching menu and context-menu items load the same icon key,
        ' so the actions look the same wherever they appear.
        tsbApprove.Image = TELTANORGlobal.GetTELTANORIcon("icoApprove_24").ToBitmap
        tsbApproveWithNote.Image = TELTANORGlobal.GetTELTANORIcon("icoApproveWNote").ToBitmap
        tsbRefer.Image = TELTANORGlobal.GetTELTANORIcon("icoReferReqn_24").ToBitmap
        tsbRepairRoute.Image = TELTANORGlobal.GetTELTANORIcon("icoWIZARD24").ToBitmap
        tsbReRoute.Image = TELTANORGlobal.GetTELTANORIcon("icoReRouteReqn_24").ToBitmap
        tsbShow.Image = TELTANORGlobal.GetTELTANORIcon("icoShowReqn_24").ToBitmap
        tsbInspect.Image = TELTANORGlobal.GetTELTANORIcon("icoViewReqn_24").ToBitmap
        tsbInspect.ToolTipText = "Inspect [F4]"
        tsbView.Image = TELTANORGlobal.GetTELTANORIcon("icoInspectReqn_24").ToBitmap
        tsbCancel.Image = TELTANORGlobal.GetTELTANORIcon("icoCancelReqn_24").ToBitmap
        tsbAssnPO.Image = TELTANORGlobal.GetTELTANORIcon("icoAssignPO_24").ToBitmap
        tsbRefresh.Image = TELTANORGlobal.GetTELTANORIcon("icoREFRESH24").ToBitmap
        tsbRefresh.ToolTipText = "Refresh Queue"

        tsbSetAbsence.Image = TELTANORGlobal.GetTELTANORIcon("icoCALENDAR24").ToBitmap
        tsbSetAbsence.ToolTipText = "Set Absence"
        tsbPOQuickView.Image = TELTANORGlobal.GetTELTANORIcon("icoWRITE24").ToBitmap
        tsbPOQuickView.ToolTipText = "PO Quick View - [Ctrl + F11] "
        mnuApprove.Image = TELTANORGlobal.GetTELTANORIcon("icoApprove_24").ToBitmap
        cmnuApprove.Image = TELTANORGlobal.GetTELTANORIcon("icoApprove_24").ToBitmap
        mnuApproveWithNote.Image = TELTANORGlobal.GetTELTANORIcon("icoApproveWNote").ToBitmap
        cmnuApproveWithNote.Image = TELTANORGlobal.GetTELTANORIcon("icoApproveWNote").ToBitmap
        mnuRefer.Image = TELTANORGlobal.GetTELTANORIcon("icoReferReqn_24").ToBitmap
        cmnuRefer.Image = TELTANORGlobal.GetTELTANORIcon("icoReferReqn_24").ToBitmap
        mnuRepairRoute.Image = TELTANORGlobal.GetTELTANORIcon("icoWIZARD24").ToBitmap

        mnuReRoute.Image = TELTANORGlobal.GetTELTANORIcon("icoReRouteReqn_24").ToBitmap
        cmnuReRoute.Image = TELTANORGlobal.GetTELTANORIcon("icoReRouteReqn_24").ToBitmap
        mnuShow.Image = TELTANORGlobal.GetTELTANORIcon("icoShowReqn_24").ToBitmap
        cmnuShow2.Image = TELTANORGlobal.GetTELTANORIcon("icoShowReqn_24").ToBitmap
        mnuInspect.Image = TELTANORGlobal.GetTELTANORIcon("icoViewReqn_24").ToBitmap
        cmnuInspect2.Image = TELTANORGlobal.GetTELTANORIcon("icoViewReqn_24").ToBitmap
        mnuView.Image = TELTANORGlobal.GetTELTANORIcon("icoInspectReqn_24").ToBitmap
        cmnuView.Image = TELTANORGlobal.GetTELTANORIcon("icoInspectReqn_24").ToBitmap
        mnuCancel.Image = TELTANORGlobal.GetTELTANORIcon("icoCancelReqn_24").ToBitmap
        cmnuCancel.Image = TELTANORGlobal.GetTELTANORIcon("icoCancelReqn_24").ToBitmap
        mnuSetAbsence.Image = TELTANORGlobal.GetTELTANORIcon("icoCALENDAR24").ToBitmap
        mnuAssnPO.Image = TELTANORGlobal.GetTELTANORIcon("icoAssignPO_24").ToBitmap
        cmnuAssnPO.Image = TELTANORGlobal.GetTELTANORIcon("icoAssignPO_24").ToBitmap
        mnuRefresh.Image = TELTANORGlobal.GetTELTANORIcon("icoREFRESH24").ToBitmap

        mnuPOQuickView.Image = TELTANORGlobal.GetTELTANORIcon("icoWRITE24").ToBitmap
        tsmClearSettings.Image = TELTANORGlobal.GetTELTANORIcon("icoTRASH24").ToBitmap
        tsmShowStatus.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSSTUDENTINFO24").ToBitmap
        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"


        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        ' The first two images are added without keys and can be reached only by position. The
        ' rest are keyed, so changing this append order shifts the unkeyed indexes.
        imgList.Images.Add(TELTANORGlobal.GetTELTANORIcon("icoAP24").ToBitmap)
        imgList.Images.Add(TELTANORGlobal.GetTELTANORIcon("icoADDRBOOK24").ToBitmap)
        imgList.Images.Add("DOCLOCKED", TELTANORGlobal.GetTELTANORIcon("icoDOCLOCKED24").ToBitmap)
        imgList.Images.Add("DOCNOACCESS", TELTANORGlobal.GetTELTANORIcon("icoDOCNOACCESS24").ToBitmap)
        imgList.Images.Add("DOCOPTIONS", TELTANORGlobal.GetTELTANORIcon("icoDOCOPTIONS24").ToBitmap)
        imgList.Images.Add("DOCRIGHTGREEN", TELTANORGlobal.GetTELTANORIcon("icoDOCRIGHTGREEN24").ToBitmap)
        imgList.Images.Add("FOLDERCLOSED", TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSED24").ToBitmap)
        imgList.Images.Add("FOLDERMOVETO", TELTANORGlobal.GetTELTANORIcon("icoFOLDERMOVETO24").ToBitmap)

        ' Sets the form's own window icon.
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
    End Sub

    Private Sub RegisterEventDelegates()
        ' Only StartProgress is subscribed at first. The other handlers are attached as the chain
        ' advances.
        AddHandler EntryPoint.GLSSCB.StartProgress, AddressOf StartProgressInStatusBar

    End Sub

    Private Sub UpdateProgressinStatusBar(ByVal sender As Object, ByVal progress As Integer, ByVal MSG As String)
        ' Removing before adding keeps exactly one CloseProgress subscription no matter how many
        ' Progress events arrive. Without the removal, each update would add another handler and
        ' close would run once per update. Close is attached only after progress has been
        ' reported.
        RemoveHandler EntryPoint.GLSSCB.CloseProgress, AddressOf CloseProgressInStatusBar
        AddHandler EntryPoint.GLSSCB.CloseProgress, AddressOf CloseProgressInStatusBar
        ssManager.setProgress(progress)

    End Sub
    Private Sub StartProgressInStatusBar(ByVal sender As Object)
        ' Unsubscribes itself so that a repeated StartProgress before close cannot add duplicate
        ' Progress handlers.
        RemoveHandler EntryPoint.GLSSCB.StartProgress, AddressOf StartProgressInStatusBar
        AddHandler EntryPoint.GLSSCB.Progress, AddressOf UpdateProgressinStatusBar
        ssManager.ProgressbarPanel.Visible = True
    End Sub

    Private Sub CloseProgressInStatusBar(ByVal sender As Object)
        ' Reverses the start step by detaching Progress and reattaching StartProgress for the next
        ' run. CloseProgress itself stays attached, and the remove-then-add in the next update
        ' prevents a duplicate.
        RemoveHandler EntryPoint.GLSSCB.Progress, AddressOf UpdateProgressinStatusBar
        AddHandler EntryPoint.GLSSCB.StartProgress, AddressOf StartProgressInStatusBar
        ssManager.ProgressbarPanel.Visible = False
    End Sub


#End Region
End Class

' Refers the requisition currently selected in the owning main form to a workflow queue, along
' with up to ten lines of comments. On Shown the form builds the grid, then GetHRWFRequisition
' resets the comment state and calls GetReferralHRWFList, which fills the grid with candidate
' queues from a web API. Editing is enabled only if that call returns at least one queue. Save
' posts the selected grid row and the wrapped comment lines; on success it clears the owner's
' check mark and either closes the form or advances to the next requisition. Every method reads
' the requisition keys from the owner's selected-queue properties, so navigation always moves the
' owner first and reloads afterwards.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports System.Windows.Forms
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay

Public Class frmReferHRWF
    Inherits System.Windows.Forms.Form

    'Private Data 
    Private Shared _SearchSocket As TELTANORSocketProxy     'Socket
    ''' <summary>
    ''' Not read or written by any method in this form.
    ''' </summary>
    Private _intRecordCount As Integer = 0
    ''' <summary>
    ''' Replaced with a new manager on every call to setUpStatusStrips.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' The message panel of the current status strip manager; PaintMessagePanel draws the
    ''' requisition number into it.
    ''' </summary>
    Private _tslMessage As ToolStripStatusLabel
    ''' <summary>
    ''' Comment text wrapped into lines of at most 50 characters by LoadCommentsIntoArray. It always
    ''' holds at least element 0, so an empty comment still counts as one line.
    ''' </summary>
    Private _strCommentArray() As String = Nothing
    ''' <summary>
    ''' The maximum number of comment lines. It stays 0 until GetHRWFRequisition sets it to 10.
    ''' </summary>
    Private _BlankLines As Integer = 0
    ''' <summary>
    ''' A snapshot of the comment text taken before each keystroke, used to undo an edit that goes
    ''' over the line limit.
    ''' </summary>
    Private _HoldtxtComments As String = Nothing
    ''' <summary>
    ''' True only when GetReferralHRWFList received at least one referral queue; EnableDisableFields
    ''' uses it to unlock grpMain and Save.
    ''' </summary>
    Private _booEditableReq As Boolean
    ''' <summary>
    ''' Set by SaveHRWFRequisition on every call; SaveData reads it to decide whether to advance.
    ''' </summary>
    Private _booUpdateSuccess As Boolean = False

    'Public Data 
    Friend _ReferLegend() As ReferLegend = Nothing  'Hold array for Order Reason

    'Structures
    Friend Structure ReferLegend
        ''' <summary>
        ''' LoadGrids writes the trimmed SequenceNumber, QueueID and QueueName into grid columns 0,
        ''' 1 and 2.
        ''' </summary>
        Dim SequenceNumber As String
        Dim QueueID As String
        Dim QueueName As String
        Dim RFU As String
    End Structure

    'Events
    'Form
    Private Sub frmReferHRWF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Persists form and grid layout under the same "frmReferGrid" key that FormatMainGrid
        ' loads from.
        SaveSettings()

    End Sub

    Private Sub frmReferHRWF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Closes the progress display, which is presumably opened by the caller before this form
        ' is shown.
        TELTANORGlobal.CloseProgress()

        SeupToolbar()

        SetupMenuIcons()

        setUpStatusStrips()

        LoadSettings()

        ' The grid's file save location sits under the user's data path in a temp folder.
        grdMain.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser + "\temp\"

        lblGrid.Text = "Requisition will be referred to the following queue:"

    End Sub
    Private Sub frmReferHRWF_Shown(sender As Object, e As EventArgs) Handles Me.Shown


        ' Columns must exist before any rows are added, so the grid is formatted here rather than
        ' in Load.
        FormatMainGrid()

        ' The first load needs the owner's current selection, which is read through Owner.
        GetHRWFRequisition()

    End Sub

    'Pushbuttons

    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSave.Click, mnuSave.Click

        SaveData()

    End Sub

    ''' <summary>
    ''' Recomputes the lines remaining after every change. For example, three wrapped lines out of
    ''' 10 shows "7 lines remaining.", while an eleventh line gives -1, restores the pre-keystroke
    ''' text and warns. That restore fires this handler again with the held text.
    ''' </summary>
    Private Sub txtComments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComments.TextChanged


        'Set lines remaining text
        LoadCommentsIntoArray()

        ' The singular wording is used only when exactly one line is left.
        If (_BlankLines - (UBound(_strCommentArray) + 1)) = 1 Then
            lblLinesRemaining.Text = (_BlankLines - (UBound(_strCommentArray) + 1)) & " line remaining."
        Else
            lblLinesRemaining.Text = (_BlankLines - (UBound(_strCommentArray) + 1)) & " lines remaining."
        End If

        If _BlankLines - (UBound(_strCommentArray) + 1) < 0 Then
            txtComments.Text = _HoldtxtComments
            MessageBox.Show("You have exceeded the maximum available comment lines.", "Edit Comment", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' KeyPress fires before the text changes, so this captures the last text that was within the
    ''' limit.
    ''' </summary>
    Private Sub txtComments_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtComments.KeyPress

        _HoldtxtComments = txtComments.Text

    End Sub

    Private Sub tsbFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFirst.Click

        ' The owner's selection is moved first because the status strip and the reload both read
        ' the owner's newly selected requisition.
        CType(Owner, frmMain).MoveToFirstInGrid()
        ' Rebuilding the status strip repaints the "Requisition:" label for the new selection.
        setUpStatusStrips()

        GetHRWFRequisition()

    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrevious.Click

        CType(Owner, frmMain).MoveToPreviousInGrid()
        setUpStatusStrips()

        GetHRWFRequisition()


    End Sub
    Private Sub tsbNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNext.Click

        CType(Owner, frmMain).MoveToNextInGrid()
        setUpStatusStrips()

        GetHRWFRequisition()

    End Sub
    Private Sub tsbLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLast.Click

        CType(Owner, frmMain).MoveToLastInGrid()
        setUpStatusStrips()

        GetHRWFRequisition()

    End Sub
    Private Sub tsmFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFirst.Click

        CType(Owner, frmMain).MoveToFirstInGrid()
        setUpStatusStrips()

        GetHRWFRequisition()

    End Sub

    Private Sub tsmPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrevious.Click

        CType(Owner, frmMain).MoveToPreviousInGrid()
        setUpStatusStrips()

        GetHRWFRequisition()

    End Sub
    Private Sub tsmNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNext.Click

        CType(Owner, frmMain).MoveToNextInGrid()
        setUpStatusStrips()

        GetHRWFRequisition()

    End Sub
    Private Sub tsmLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLast.Click

        CType(Owner, frmMain).MoveToLastInGrid()
        setUpStatusStrips()

        GetHRWFRequisition()

    End Sub

    Private Sub tsbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbClose.Click

        Me.Close()

    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click

        Me.Close()

    End Sub

    Private Sub tsbPrintScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrintScreen.Click

        TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub

    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click

        TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub

    ''' <summary>
    ''' Saves the form and grid layouts. The grid key must match the one used in FormatMainGrid for
    ''' the saved column layout to be restored.
    ''' </summary>
    Private Sub SaveSettings()

        SaveCustomSettings.SaveFormSettings(Me, "")
        SaveCustomSettings.SaveGridSettings(grdMain, True, True, True, "frmReferGrid")


    End Sub

    Private Sub LoadSettings()

        SaveCustomSettings.LoadFormSettings(Me, 467, 597, "")

    End Sub

    ''' <summary>
    ''' Editable state follows _booEditableReq, but a security flag of "R" disables editing and Save
    ''' regardless. The navigation buttons mirror the owner's First/Previous/Next/Last flags. Any
    ''' exception is swallowed, leaving the remaining controls in their previous state.
    ''' </summary>
    Private Sub EnableDisableFields()

        Try

            If _booEditableReq Then
                grpMain.Enabled = True
                mnuSave.Enabled = True
                tsbSave.Enabled = True
            Else
                grpMain.Enabled = False
                mnuSave.Enabled = False
                tsbSave.Enabled = False
            End If
            'Make sure the form is disabled if READ only
            If __GlobalSecurityFlag = "R" Then
                grpMain.Enabled = False
                mnuSave.Enabled = False
                tsbSave.Enabled = False

            End If

            ' Each navigation button and its menu item are kept in step with the owner's grid
            ' position.
            If CType(Owner, frmMain).FirstButtonEnabled = True Then
                mnuFirst.Enabled = True
                tsbFirst.Enabled = True
            Else
                mnuFirst.Enabled = False
                tsbFirst.Enabled = False
            End If

            If CType(Owner, frmMain).PreviousButtonEnabled = True Then
                mnuPrevious.Enabled = True
                tsbPrevious.Enabled = True
            Else
                mnuPrevious.Enabled = False
                tsbPrevious.Enabled = False
            End If

            If CType(Owner, frmMain).NextButtonEnabled = True Then
                mnuNext.Enabled = True
                tsbNext.Enabled = True
            Else
                mnuNext.Enabled = False
                tsbNext.Enabled = False
            End If

            If CType(Owner, frmMain).LastButtonEnabled = True Then
                mnuLast.Enabled = True
                tsbLast.Enabled = True
            Else
                mnuLast.Enabled = False
                tsbLast.Enabled = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the save. On success, the owner's check mark is cleared for the row just referred and
    ''' the queue is flagged for re-reading. The form then closes if no checked rows remain;
    ''' otherwise the next requisition is loaded.
    ''' </summary>
    Private Sub SaveData()

        Dim booSuccessful As Boolean

        'Save Header
        SaveHRWFRequisition()

        'Change Requisition Status
        If _booUpdateSuccess = True Then

            ' False keeps the form open and triggers loading the next requisition below.
            booSuccessful = False   'Do not exit form.  Wants to add another requisition.
            ' A flag shared with other code, telling the queue to be re-read after a referral.
            _booRereadQueue = True   'Re-read the queue.

            ' Resets the comments to a single empty element.
            ReDim _strCommentArray(0)   'Wipe out comments

            'Reset grid check mark column
            CType(Owner, frmMain).ClearCheckForRow()

            'Check to see if all requisitions have been worked on
            If CType(Owner, frmMain).GridHasCheckedRow = False Then
                ' Marks the form as done so the next requisition is not loaded.
                Me.Close()  'All work has been completed on requisitions - exit.
                booSuccessful = True
            End If

            'Move to next record
            CType(Owner, frmMain).MoveToNextInGrid()
            ' Repaints the status label for the record the owner moved to.
            setUpStatusStrips()

            'Get next record
            If booSuccessful = False Then
                ' Reloads the queues and resets the comments for the next requisition.
                GetHRWFRequisition()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds a referral update from the owner's selected requisition keys, the selected grid row
    ''' and the comment lines, then posts it. _booUpdateSuccess records the outcome, and the Boolean
    ''' result is returned through the String return type.
    ''' </summary>
    Private Function SaveHRWFRequisition() As String


        ' Disabling the form blocks further input while the synchronous web call runs.
        Me.Enabled = False

        Dim dtoHrrqReferralUpdate As New TELTANORNetRestClients.DTO.HRSPay.HRRQReferralUpdateRequestDto()


        ' CInt converts the owner's selected keys, which the request DTO for GetReferralNodes
        ' takes as they are.
        dtoHrrqReferralUpdate.ReqId = CInt(CType(Owner, frmMain).QueueSelectedHRWF)
        dtoHrrqReferralUpdate.Seq = CInt(CType(Owner, frmMain).QueueSelectedSequenceHRWF)
        dtoHrrqReferralUpdate.Series = CInt(CType(Owner, frmMain).QueueSelectedSeriesHRWF)
        dtoHrrqReferralUpdate.Suffix = CInt(CType(Owner, frmMain).QueueSelectedSuffixHRWF)
        dtoHrrqReferralUpdate.Function = CType(Owner, frmMain).QueueSelectedFuncHRWF
        dtoHrrqReferralUpdate.EmployeeId = CurrentUser.UserId

        ' The destination queue comes from the selected grid row, read by position: column 0 is
        ' Seq and column 1 is Queue ID, in the order FormatMainGrid creates them.
        dtoHrrqReferralUpdate.NodeSeq = CInt(grdMain.Item(0, grdMain.RowIndex).Value.ToString())
        dtoHrrqReferralUpdate.NodeQueue = grdMain.Item(1, grdMain.RowIndex).Value.ToString()

        ' Each element of _strCommentArray becomes one comment, including empty lines typed as
        ' blank paragraphs.
        dtoHrrqReferralUpdate.HRRQReferralComments = New List(Of TELTANORNetRestClients.DTO.HRSPay.HRRQReferralActionCommentsDto)()

        Dim commentesDTO As TELTANORNetRestClients.DTO.HRSPay.HRRQReferralActionCommentsDto

        For I As Integer = 0 To UBound(_strCommentArray)

            commentesDTO = New HRRQReferralActionCommentsDto()

            ' Comment line numbers start at 0.
            commentesDTO.CommentLineNo = I
            commentesDTO.Comment = _strCommentArray(I)

            dtoHrrqReferralUpdate.HRRQReferralComments.Add(commentesDTO)

        Next


        Dim bolSuccess As Boolean = False
        DisplayStatus("Saving...")

        Dim content As String = ""

        Dim result As TELTANORNetRestClients.DTO.HRSPay.HRRQReferralUpdateDto = Nothing

        ' Posts to ReferralUpdate with the user's DI number and the full year of the owner's
        ' selected requisition year.
        If New WebApiSyncCalls(Of TELTANORNetRestClients.DTO.HRSPay.HRRQReferralUpdateDto)().UpDateSingleRecord(Of TELTANORNetRestClients.DTO.HRSPay.HRRQReferralUpdateRequestDto)(
                                    String.Format("/HrrqAppRoute/ReferralUpdate/{0}/{1}", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, getFullYear(CType(Owner, frmMain).QueueSelectedHRWFYear)),
                                result, content, dtoHrrqReferralUpdate) Then
            ' On success the outcome is shown in the status bar, and _booUpdateSuccess lets
            ' SaveData move on.
            DisplayStatus("Record referred.")
            bolSuccess = True
            _booUpdateSuccess = True
        Else
            ' On failure the content returned by the call is shown as the status text.
            DisplayStatus(content)
            _booUpdateSuccess = False
            bolSuccess = False
        End If

        ' The form is re-enabled on both success and failure.
        Me.Enabled = True

        Return bolSuccess

    End Function

    ''' <summary>
    ''' Resets the form for the owner's current selection. It restores 10 blank comment lines,
    ''' clears the grid, reloads the referral queues, then sets the grid caption and the enabled
    ''' state. Both branches return an empty string.
    ''' </summary>
    Private Function GetHRWFRequisition() As String

        ' The form stays disabled while the web lookup runs.
        Me.Enabled = False

        ' Starts as not editable, so a lookup that returns no queues leaves the form read-only.
        _booEditableReq = False

        'Initialize comment lines
        _BlankLines = 10
        ' The label is set before the text is cleared. If the box held text, clearing it fires
        ' TextChanged, which recounts the one empty element and shows "9 lines remaining."
        lblLinesRemaining.Text = "10 lines remaining."
        ' Starts with one empty element so that UBound is valid before any typing.
        ReDim _strCommentArray(0)
        _strCommentArray(0) = ""
        txtComments.Text = ""

        ' Stale queues from the previous requisition are removed before the lookup adds new rows.
        grdMain.ClearGrid()

        ' Fills the grid and sets _booEditableReq when at least one queue is returned.
        GetReferralHRWFList()


        'Check to see if requisition is in the right status.
        If _booEditableReq = False Then

            ' With no queues, the form is re-enabled but EnableDisableFields locks editing and
            ' Save.
            Me.Enabled = True

            EnableDisableFields()

            Return ""

        Else

            ' More than one row means the user must pick a queue. A single row is the only
            ' destination, and it is what SaveHRWFRequisition sends if that row is selected.
            If grdMain.Rows.Count > 1 Then
                lblGrid.Text = "Select queue to refer requisition to:"
            Else
                lblGrid.Text = "Requisition will be referred to the following queue:"
            End If

            Me.Enabled = True

            EnableDisableFields()

            Return ""

        End If

    End Function

    ''' <summary>
    ''' Wraps txtComments into _strCommentArray, with lines of at most 50 characters. Line feeds are
    ''' dropped, and a carriage return ends the current line, even an empty one. When a line would
    ''' exceed 50 characters, it is broken after its last space.
    ''' </summary>
    Private Sub LoadCommentsIntoArray()

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim intCheckPoint As Integer = 0
        Dim intLastSpace As Integer
        Dim x As String = ""
        Dim SpillOver As String = ""
        Dim strCombined As String = ""
        Dim bolExitLoop As Boolean = False

        ' Only the text in the box is read; the array is rebuilt from scratch on each call.
        Dim strTemp As String = Me.txtComments.Text

        ' Keeps element 0 so that callers' UBound never fails, even for empty text.
        ReDim _strCommentArray(0)
        _strCommentArray(0) = ""

        ' Mid is 1-based, so i runs from 1 to the text length.
        For i = 1 To Len(strTemp)   'Cycle through each character

            x = Mid(strTemp, i, 1)      'Get character

            ' A return ends a line only when more than one character follows it. A final CR+LF is
            ' therefore ignored rather than adding an empty line.
            If x = Chr(13) Then     'Interpret the return 

                ' For example, with "ab" CR LF "c", the CR at position 3 has two characters after
                ' it, so "ab" is stored as a line.
                If Len(strTemp) - i > 1 Then
                    bolExitLoop = True
                End If
            ElseIf x = Chr(10) Then

                'Do nothing.  Getting rid of these.

            Else

                strCombined = strCombined & x   'Stacking characters
                intCheckPoint += 1              'Keeping track of current buffer size

            End If

            'Buffer size exceeded
            SpillOver = ""
            ' Triggered at the 51st buffered character.
            If intCheckPoint > 50 Then

                'Set a marker
                intLastSpace = InStrRev(strCombined, " ")

                ' With no space, the first 50 characters become the line and the 51st starts the
                ' next one.
                If intLastSpace = 0 Then   'No spaces found.
                    ' For example, 51 letters with no space give a 50-letter line plus a
                    ' carry-over of one letter.
                    SpillOver = Mid(strCombined, 51, 1)
                    strCombined = Mid(strCombined, 1, 50)
                    bolExitLoop = True
                Else

                    'Cycle through the remaining characters
                    SpillOver = (Mid(strCombined, intLastSpace + 1, 51 - intLastSpace))

                    'Cut off the characters not used
                    strCombined = Mid(strCombined, 1, intLastSpace)
                    ' With a space at position 45, the line is characters 1 to 45 (keeping the
                    ' trailing space), and characters 46 to 51 carry over, setting the buffer
                    ' count to 6.
                    bolExitLoop = True

                End If


            End If


            ' Grows the array to hold the finished line, then resets the buffer.
            If bolExitLoop = True Then
                ReDim Preserve _strCommentArray(j)      'Resize array
                _strCommentArray(j) = strCombined       'Put comment in array
                j = j + 1                       'Increment Array Counter
                intCheckPoint = 0               'Reset Buffer size
                bolExitLoop = False
                strCombined = ""
            End If


            ' A carry-over of only spaces is dropped rather than starting the next line.
            If SpillOver.Trim <> "" Then
                strCombined = SpillOver
                intCheckPoint = Len(SpillOver)
            End If


        Next

        ' Text left after the last break is kept only if it is not blank.
        If strCombined.Trim <> "" Then
            ReDim Preserve _strCommentArray(j)      'Resize array
            _strCommentArray(j) = strCombined       'Put comment in array
            j = j + 1                       'Increment Array Counter
        End If


    End Sub


    'Local Subroutines

    Private Sub setUpStatusStrips()

        ' A new manager is built on each call, so _tslMessage points at the message panel of the
        ' latest strip.
        _SSManager = New TELTANORStatusStripManager(CType(Me, Form))

        _SSManager.SetUpStatusStrips(True, True, True, False, False, True,
            True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.EntryMode, TELTANOREnumerations.DATA_FORM_MODE.Browse_Mode)

        _tslMessage = _SSManager.MessagePanel

        AddHandler _tslMessage.Paint, AddressOf PaintMessagePanel

        ssStatus.BringToFront()

    End Sub

    ''' <summary>
    ''' Fills the message panel light blue and draws "Requisition: " followed by the owner's
    ''' selected requisition. The text is placed 5 pixels from the left and centred vertically; for
    ''' example, a panel 22 high and text 14 high give y = 4.
    ''' </summary>
    Private Sub PaintMessagePanel(sender As Object, e As PaintEventArgs)

        'Set Background Color
        Dim toolStripBackColor As Color = Color.LightBlue
        Dim toolStripBackColorBrush As New SolidBrush(toolStripBackColor)

        'Set Foreground Color
        Dim toolStripForeColor As Color = Color.Black
        Dim toolStripForeColorBrush As New SolidBrush(toolStripForeColor)

        'Draw Background    
        e.Graphics.FillRectangle(toolStripBackColorBrush, _tslMessage.ContentRectangle)

        ' Read at paint time, so the label follows the owner's selection after each navigation.
        Dim message As String = "Requisition: " + CType(Owner, frmMain).QueueSelectedHRWF

        Dim size As SizeF = e.Graphics.MeasureString(message, _tslMessage.Font)
        Dim x As Single = 5
        ' The brushes are disposed after drawing because new ones are created on every paint.
        e.Graphics.DrawString(message, _tslMessage.Font, toolStripForeColorBrush, x, (_tslMessage.ContentRectangle.Height - size.Height) / 2)
        toolStripBackColorBrush.Dispose()
        toolStripForeColorBrush.Dispose()
        x = x + size.Width + 5

        ' The form title is set on every paint of the panel.
        Me.Text = "Refer Requisition"

    End Sub

    ''' <summary>
    ''' Fills the grid from _ReferLegend, writing row i's trimmed sequence, queue ID and queue name.
    ''' If _ReferLegend is Nothing, UBound throws, and the empty Catch leaves the grid cleared.
    ''' </summary>
    Private Sub LoadGrids()

        grdMain.ClearGrid()

        Try

            Dim i As Integer = 0

            For i = 0 To UBound(_ReferLegend)

                ' The row is added before its cells are set, so row i exists for SetCellValue.
                grdMain.AddRow()

                grdMain.SetCellValue(0, i, _ReferLegend(i).SequenceNumber.Trim)
                grdMain.SetCellValue(1, i, _ReferLegend(i).QueueID.Trim)
                grdMain.SetCellValue(2, i, _ReferLegend(i).QueueName.Trim)

            Next

        Catch ex As Exception

        End Try

    End Sub
    Private Sub FormatMainGrid()


        'Establish properties of first grid with display of all keys left.
        With grdMain

            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AllowUserToOrderColumns = True

            'Main Grid
            .Columns.Add("Seq", "Seq")
            ' Column order is significant: SaveHRWFRequisition and the fill routines address
            ' columns by position, 0 Seq, 1 Queue ID, 2 Queue Name.
            .Columns("Seq").HeaderText = "Seq"
            .Columns("Seq").Width = 40
            .Columns("Seq").ReadOnly = True
            .Columns("Seq").Visible = True
            .Columns("Seq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Seq").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("Queue ID", "Queue ID")
            .Columns("Queue ID").HeaderText = "Queue ID"
            .Columns("Queue ID").Width = 85
            .Columns("Queue ID").ReadOnly = True
            .Columns("Queue ID").Visible = True
            .Columns("Queue ID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Queue ID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("Queue Name", "Queue Name")
            .Columns("Queue Name").HeaderText = "Queue Name"
            .Columns("Queue Name").Width = 222
            .Columns("Queue Name").ReadOnly = True
            .Columns("Queue Name").Visible = True
            .Columns("Queue Name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Queue Name").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Saved layout is applied only after the columns exist, using the key that
            ' SaveSettings writes.
            SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmReferGrid")

        End With

    End Sub

    ''' <summary>
    ''' Status and error text is shown in tslStatus, separate from the painted requisition panel.
    ''' </summary>
    Private Sub DisplayStatus(msg As String)
        tslStatus.Text = msg
    End Sub

    ''' <summary>
    ''' Sets tooltips and icons on the toolbar buttons; the shortcut keys named in the tooltips are
    ''' not wired in this form.
    ''' </summary>
    Private Sub SeupToolbar()

        'Save Button
        Me.tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap

        'Close button
        Me.tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        'Print Screen button
        Me.tsbPrintScreen.ToolTipText = "Print this Form [F11]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        'First button
        Me.tsbFirst.ToolTipText = "First"
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap

        'Next button
        Me.tsbNext.ToolTipText = "Next"
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap

        'Previous button
        Me.tsbPrevious.ToolTipText = "Previous"
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap

        'Last button
        Me.tsbLast.ToolTipText = "Last"
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

    End Sub

    ''' <summary>
    ''' Sets the form icon and the menu item icons, reusing the same icons as the matching toolbar
    ''' buttons.
    ''' </summary>
    Private Sub SetupMenuIcons()

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")

        'Save Button
        Me.mnuSave.ToolTipText = "Save"
        mnuSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap

        'Close button
        Me.mnuExit.ToolTipText = "Close [F12]"
        mnuExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        'Print Screen button
        Me.mnuPrint.ToolTipText = "Print this Form [F11]"
        mnuPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        'First button
        mnuFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap

        'Next button
        mnuNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap

        'Previous button
        mnuPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap

        'Last button
        mnuLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap


    End Sub

    ''' <summary>
    ''' Requests the queues that the owner's selected requisition can be referred to, and appends
    ''' one grid row per queue. It sets _booEditableReq to True when the list is not empty.
    ''' </summary>
    Protected Friend Function GetReferralHRWFList() As String

        ' Unlike the save, the keys are passed without CInt, and the referred node is included.
        Dim dtoReferralNodes As New TELTANORNetRestClients.DTO.HRSPay.HRRQReferralNodesRequestDto()

        dtoReferralNodes.ReqId = CType(Owner, frmMain).QueueSelectedHRWF
        dtoReferralNodes.Seq = CType(Owner, frmMain).QueueSelectedSequenceHRWF
        dtoReferralNodes.Series = CType(Owner, frmMain).QueueSelectedSeriesHRWF
        dtoReferralNodes.Suffix = CType(Owner, frmMain).QueueSelectedSuffixHRWF
        dtoReferralNodes.EmployeeId = CurrentUser.UserId
        dtoReferralNodes.Function = CType(Owner, frmMain).QueueSelectedFuncHRWF
        ' The referred node is taken from the owner's current selection.
        dtoReferralNodes.RequestReferred = CType(Owner, frmMain).QueueSelectedRefNodeHRWF

        Dim content As String = ""
        Dim referralNodes As List(Of TELTANORNetRestClients.DTO.HRSPay.HRRQReferralNodesDto) = Nothing

        ' The path uses the signed-in user's year, whereas the save uses the selected
        ' requisition's year.
        If Not New WebApiSyncCalls(Of TELTANORNetRestClients.DTO.HRSPay.HRRQReferralNodesDto)().GetListFromQuery(Of
                                       TELTANORNetRestClients.DTO.HRSPay.HRRQReferralNodesRequestDto)(
                                       String.Format("/HrrqAppRoute/GetReferralNodes/{0}/{1}", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, getFullYear(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)),
                                   referralNodes, content, dtoReferralNodes) Then
            ' On a failed call, the returned content is shown, and the list is still checked
            ' below.
            DisplayStatus(content)
        End If

        ' Nothing or an empty list leaves the form read-only.
        If referralNodes Is Nothing OrElse referralNodes.Count = 0 Then
            Return ""
        Else
            Try
                ' Set before filling, so a fill error still leaves the form editable with whatever
                ' rows were added.
                _booEditableReq = True

                For Each nodeDto As TELTANORNetRestClients.DTO.HRSPay.HRRQReferralNodesDto In referralNodes
                    grdMain.AddRow()
                    ' RowCount - 1 targets the row just added.
                    grdMain.SetCellValue(0, grdMain.RowCount - 1, nodeDto.SeqNo.ToString().Trim)
                    grdMain.SetCellValue(1, grdMain.RowCount - 1, nodeDto.Queue.Trim)
                    grdMain.SetCellValue(2, grdMain.RowCount - 1, nodeDto.QueueName.Trim)
                Next

            Catch ex As Exception
                ' A fill exception is shown in the status bar rather than raised.
                DisplayStatus(ex.Message)
            End Try

            Return ""

        End If

    End Function


End Class

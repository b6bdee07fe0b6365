' Shows the approval notes recorded for the requisition selected on the owning frmMain. On load,
' the form sets up its status strips, icons and saved window settings, and builds a three-column
' read-only grid. GetData then fetches the routing history from the web API and writes one row per
' history entry that has comments. The message panel is custom-painted with the selected
' requisition. Grid layout and form settings are saved on closing under the same key that
' FormatGrid loads them from.
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

Public Class frmApprovalNotesHRWF
    Dim _Mode As TELTANOREnumerations.DATA_FORM_MODE
    Dim _HatchColor As System.Drawing.Color
    Dim _tslMessage As System.Windows.Forms.ToolStripStatusLabel

    Dim _intRecordCount As Integer = 0
    Dim _SSManager As TELTANORStatusStripManager
    Dim _booHeaderReceived As Boolean

    ''' <summary>
    ''' Saving here pairs with the LoadGridSettings call in FormatGrid, so column widths and order
    ''' persist between openings.
    ''' </summary>
    Private Sub frmApprovalNotesHRWF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    ''' <summary>
    ''' The order matters: GetData writes cells by column index, so FormatGrid must have added the
    ''' columns first.
    ''' </summary>
    Private Sub frmApprovalNotesHRWF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        setUpStatusStrips()
        SetupIcons()
        LoadSettings()
        FormatGrid()
        GetData()

        grdData.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"


    End Sub

    Private Sub mnuPrintGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintGrid.Click, tsbPrintGrid.Click
        grdData.OutputGrid()
    End Sub

    Private Sub tsbPrintForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintForm.Click

        PrintForm()

    End Sub

    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click

        PrintForm()

    End Sub

    Private Sub tsmClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click, tsbClose.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Columns are added as User, Queue, Comment, so their collection indexes are 0, 1 and 2, which
    ''' GetData relies on. Saved settings are applied only after all three columns exist.
    ''' </summary>
    Private Sub FormatGrid()

        With grdData

            .Editable = True
            .ReadOnly = False

            .GridFont = New Font("Courier New", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Font("Courier New", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            .AllowUserToOrderColumns = True

            ' Cells stay read-only even though the grid itself is editable, because each column
            ' sets ReadOnly.
            .Columns.Add("User", "User")
            .Columns("User").HeaderText = "User"
            .Columns("User").Width = 90
            .Columns("User").ReadOnly = True
            .Columns("User").Visible = True
            .Columns("User").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("User").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("Queue", "Queue")
            .Columns("Queue").HeaderText = "Queue"
            .Columns("Queue").Width = 100
            .Columns("Queue").ReadOnly = True
            .Columns("Queue").Visible = True
            .Columns("Queue").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Queue").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("Comment", "Comment")
            .Columns("Comment").HeaderText = "Comment"
            .Columns("Comment").Width = 500
            .Columns("Comment").ReadOnly = True
            .Columns("Comment").Visible = True
            .Columns("Comment").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Comment").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .AutoResizeRows()
            SaveCustomSettings.LoadGridSettings(grdData, True, True, False, "frmApprovalNotesHRWFGrid")
        End With

    End Sub
    Private Sub DisplayStatus(ByVal msg As String)

        Me.tslStatus.Text = msg
    End Sub
    ''' <summary>
    ''' The status strip manager supplies the message panel, and this form paints that panel itself
    ''' rather than setting its text.
    ''' </summary>
    Private Sub setUpStatusStrips()
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.TELTANORModule, TELTANOREnumerations.DATA_FORM_MODE.NO_RECORD)

        _tslMessage = _SSManager.MessagePanel
        AddHandler _tslMessage.Paint, AddressOf PaintMessagePanel

        Me.ssStatus.BringToFront()


    End Sub
    ''' <summary>
    ''' The form must be owned by a frmMain, because the CType on Owner fails otherwise. The text is
    ''' centred vertically: with a content height of 22 and a text height of 14, it is drawn at y =
    ''' 4.
    ''' </summary>
    Private Sub PaintMessagePanel(sender As Object, e As PaintEventArgs)
        Dim bgColor As Color = Color.LightBlue
        Dim backBrush As SolidBrush = New SolidBrush(bgColor)
        Dim fgColor As Color = Color.Black
        Dim foreBrush As SolidBrush = New SolidBrush(fgColor)
        Dim statusText As String = "Requisition: " + CType(Owner, frmMain).QueueSelectedHRWF

        With _tslMessage
            e.Graphics.FillRectangle(backBrush, .ContentRectangle)

            Dim stringSize As SizeF = e.Graphics.MeasureString(statusText, _tslMessage.Font)
            Dim leftMargin As Single = 5
            e.Graphics.DrawString(statusText, _tslMessage.Font, foreBrush, leftMargin, (.ContentRectangle.Height - stringSize.Height) / 2)
        End With
        ' The brushes are created on every paint, so they are released here.
        backBrush.Dispose()
        foreBrush.Dispose()

        Me.Text = "Approval Notes"

    End Sub
    Private Sub SetFormMode(ByVal formMode As TELTANOREnumerations.DATA_FORM_MODE)

    End Sub
    Private Sub SetupIcons()
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")

        Me.mnuPrint.ToolTipText = "Print this Form"
        Me.mnuPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.mnuClose.ToolTipText = "Close this Form"
        Me.mnuClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.mnuPrintGrid.ToolTipText = "Grid Output"
        Me.mnuPrintGrid.Image = TELTANORGlobal.GetTELTANORIcon("icoGRIDOUTPUT24").ToBitmap

        Me.tsbClose.ToolTipText = "Close [F12]"
        Me.tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbPrintForm.ToolTipText = "Print this Form [F11]"
        Me.tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintGrid.ToolTipText = "Grid Output [Shift + F11]"
        Me.tsbPrintGrid.Image = TELTANORGlobal.GetTELTANORIcon("icoGRIDOUTPUT24").ToBitmap

    End Sub
    Private Sub PrintForm()

        TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub
    Private Sub SaveSettings()
        SaveCustomSettings.SaveFormSettings(Me, "")
        SaveCustomSettings.SaveGridSettings(grdData, True, True, True, "frmApprovalNotesHRWFGrid")
    End Sub
    ''' <summary>
    ''' The values 765 and 400 are passed as the form's size to the settings loader.
    ''' </summary>
    Private Sub LoadSettings()
        SaveCustomSettings.LoadFormSettings(Me, 765, 400, "")
    End Sub

    ''' <summary>
    ''' The request path is user / year / queue, with the queue converted to Int32. A non-numeric
    ''' QueueSelectedHRWF makes Convert.ToInt32 throw before any request is made.
    ''' </summary>
    Protected Friend Function GetData() As String

        Dim errMsg As String = ""
        Dim routeHistCollection As List(Of HRRQRoutingHistoryDto) = Nothing
        Dim booStatus = New WebApiSyncCalls(Of HRRQRoutingHistoryDto)().GetListOfRecords(
            String.Format("/HrrqAppRoute/RoutingHistory/{0}/{1}/{2}", TELTANORClass.UserDiNo,
                          CType(Owner, frmMain).QueueSelectedHRWFYear, Convert.ToInt32(CType(Owner, frmMain).QueueSelectedHRWF)),
            routeHistCollection, errMsg)

        Dim hrwfRoutingHistories As List(Of HRRQRoutingHistoryDto) = routeHistCollection
        ' The status line reports the count, "No records found." or the API error text, before any
        ' rows are written.
        If booStatus Then
            If routeHistCollection.Count > 0 Then
                DisplayStatus(String.Format("{0} record(s) found.", routeHistCollection.Count))
            Else
                DisplayStatus("No records found.")
            End If
        Else
            DisplayStatus(errMsg)
        End If

        ' When the call fails or returns nothing, the grid is left empty and only the status
        ' message shows the outcome.
        If Not booStatus OrElse hrwfRoutingHistories.Count = 0 Then
            Return Nothing
        End If

        For Each histRecord In hrwfRoutingHistories
            ' Only history entries that have at least one comment produce a row. Entries without
            ' comments are skipped entirely.
            If histRecord.HRRQRoutingHistComments.Count > 0 Then
                grdData.AddRow()
                grdData.Item(1, grdData.RowCount - 1).Value = histRecord.Queue

                ' The raw PermissionUser is written first and kept unless _HRWFUsers has an entry
                ' with a matching UserId, in which case that user's Name replaces it.
                grdData.Item(0, grdData.RowCount - 1).Value = histRecord.PermissionUser

                Dim userRecord = _HRWFUsers.Find(Function(c) c.UserId = histRecord.PermissionUser)
                If userRecord IsNot Nothing Then
                    grdData.Item(0, grdData.RowCount - 1).Value = userRecord.Name
                End If

                ' The cell is seeded with an empty string so the loop below can tell the first
                ' comment from later ones.
                grdData.Item(2, grdData.RowCount - 1).Value = ""

                For Each comment In histRecord.HRRQRoutingHistComments
                    ' The first comment is stored as is, and each later one is appended after a
                    ' newline with trailing spaces trimmed. If the first comment is empty, the
                    ' cell still equals "", so the next comment takes its place instead of being
                    ' appended.
                    If grdData.Item(2, grdData.RowCount - 1).Value = "" Then
                        grdData.Item(2, grdData.RowCount - 1).Value = comment.Comment
                    Else
                        grdData.Item(2, grdData.RowCount - 1).Value = grdData.Item(2, grdData.RowCount - 1).Value.ToString + vbNewLine +
                                                                      comment.Comment.TrimEnd
                    End If

                Next
            End If
        Next
        grdData.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' Each comment line gets a line of the row (the grid's own row sizing does not count line breaks everywhere).
        For Each r As DataGridViewRow In grdData.Rows
            ' vbNewLine ends in a line feed, so splitting on vbLf counts the comment lines. For
            ' example, three comments produce two breaks, three pieces, and a height of three font
            ' heights plus 8.
            r.Height = CStr(r.Cells(2).Value).Split(CChar(vbLf)).Length * r.Cells(2).InheritedStyle.Font.Height + 8
        Next

        Return Nothing

    End Function
End Class

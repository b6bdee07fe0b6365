Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay

''' <summary>
''' Read-only route of the HR request selected in the owning frmMain: every step with its queue, who
''' acted, the action and its date; the step the request waits at is marked. Owner must be a frmMain.
''' </summary>
Public Class frmShowHRWF

    ''' <summary>
    ''' Saves the window and grid layout under "frmShowHRWFGrid", the same key FormatGrid loads.
    ''' </summary>
    Private Sub frmShowHRWF_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveCustomSettings.SaveFormSettings(Me, "")
        SaveCustomSettings.SaveGridSettings(grdData, True, True, True, "frmShowHRWFGrid")
    End Sub

    ''' <summary>
    ''' Columns are built before GetData fills them. The route is fetched during Load, so the call
    ''' finishes before the form is first shown.
    ''' </summary>
    Private Sub frmShowHRWF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbPrintGrid.Image = TELTANORGlobal.GetTELTANORIcon("icoGRIDOUTPUT24").ToBitmap
        tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        SaveCustomSettings.LoadFormSettings(Me, 640, 360, "")
        grdData.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        FormatGrid()
        GetData()
    End Sub

    Private Sub FormatGrid()
        With grdData
            .RowHeadersWidth = 25
            ' The names and widths are paired by index. Adding or removing a column means changing
            ' both arrays.
            Dim names() As String = {"Step", "Queue", "User", "Action", "Date", "Current"}
            Dim widths() As Integer = {40, 110, 140, 90, 90, 60}
            For i As Integer = 0 To names.Length - 1
                .Columns.Add(names(i), names(i))
                .Columns(i).Width = widths(i)
                .Columns(i).ReadOnly = True
            Next
        End With
        ' Saved settings are applied after the default widths, so a layout the user changed takes
        ' precedence.
        SaveCustomSettings.LoadGridSettings(grdData, True, True, False, "frmShowHRWFGrid")
    End Sub

    Private Sub GetData()
        ' Reads the owner's selected request when GetData runs.
        Dim Main As frmMain = CType(Owner, frmMain)
        Me.Text = "Route of Request " & Main.QueueSelectedHRWF
        Dim errMsg As String = ""
        Dim steps As List(Of HRRQRoutingHistoryDto) = Nothing
        ' The path is district, full year, then request number as an integer. A request value of
        ' "000123" is sent as 123.
        If Not New WebApiSyncCalls(Of HRRQRoutingHistoryDto)().GetListOfRecords(
            String.Format("/HrrqAppRoute/Route/{0}/{1}/{2}", TELTANORClass.UserDiNo, getFullYear(Main.QueueSelectedHRWFYear), Convert.ToInt32(Main.QueueSelectedHRWF)),
            steps, errMsg) Then
            ' On failure the grid is left untouched and only the error is shown.
            DisplayStatus(errMsg)
            Exit Sub
        End If
        ' The step count shows in the status line before the rows are added.
        DisplayStatus(String.Format("{0} step(s).", steps.Count))

        grdData.ClearGrid()
        For Each stepDto As HRRQRoutingHistoryDto In steps
            grdData.AddRow()
            Dim row As Integer = grdData.RowCount - 1
            ' The user's name is shown when the HR user list knows the id.
            Dim user = _HRWFUsers?.Find(Function(c) c.UserId = stepDto.PermissionUser)
            grdData.SetCellValue(0, row, stepDto.SeqNo.ToString())
            grdData.SetCellValue(1, row, stepDto.Queue)
            grdData.SetCellValue(2, row, If(user IsNot Nothing, user.Name, stepDto.PermissionUser))
            grdData.SetCellValue(3, row, stepDto.Action)
            grdData.SetCellValue(4, row, stepDto.ActionDate)
            ' Only steps with CurrentStep set get the "<-- Now" text and bold type.
            If stepDto.CurrentStep Then
                grdData.SetCellValue(5, row, "<-- Now")
                grdData.Rows(row).DefaultCellStyle.Font = New Font(grdData.Font, FontStyle.Bold)
            End If
        Next
    End Sub

    Private Sub mnuPrintGrid_Click(sender As Object, e As EventArgs) Handles mnuPrintGrid.Click, tsbPrintGrid.Click
        grdData.OutputGrid()
    End Sub

    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click, tsbPrintForm.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub mnuClose_Click(sender As Object, e As EventArgs) Handles mnuClose.Click, tsbClose.Click
        Me.Close()
    End Sub

    Private Sub DisplayStatus(msg As String)
        tslStatus.Text = msg
    End Sub

End Class

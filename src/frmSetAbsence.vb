Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The queues the user owns (the Owner of frmMain's legend), each with its absent flag and the
''' date the absence ends. Save sends them to the server (socket 03/09), where routing passes over
''' a queue while it is absent; frmMain then reloads the queue and the legend.
''' </summary>
Public Class frmSetAbsence

    Private Sub frmSetAbsence_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")

        With grdData
            .Columns.Add("Queue", "Queue")
            ' With EditOnEnter and cell selection, one click on an Absent cell enters edit mode
            ' and toggles the box.
            .Columns.Add(New DataGridViewCheckBoxColumn() With {.Name = "Absent", .HeaderText = "Absent", .Width = 60})
            .Columns.Add("Ends", "Absence Ends (yyyy-mm-dd)")
            .Columns("Queue").ReadOnly = True
            .Columns("Ends").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .EditMode = DataGridViewEditMode.EditOnEnter
        End With

        If Not IsNothing(_QueueLegend) Then
            For i As Integer = 0 To UBound(_QueueLegend)
                ' Only queues whose Owner matches the user's cross-reference number are listed,
                ' ignoring case and surrounding spaces.
                If _QueueLegend(i).Owner.Trim.ToUpper = TELTANORClass.UserXrefNo.Trim.ToUpper Then
                    ' The Absent box is checked only when the legend flag is exactly "Y".
                    grdData.Rows.Add(_QueueLegend(i).Name.Trim, _QueueLegend(i).AbsentFlag = "Y", _QueueLegend(i).DateAbsentsEnds.Trim)
                End If
            Next
        End If

        tslStatus.Text = If(grdData.Rows.Count = 0, "You own no queue.", "")
        ' Save is enabled only when at least one queue is listed and the security flag is not "R".
        tsbSave.Enabled = grdData.Rows.Count > 0 AndAlso __GlobalSecurityFlag <> "R"

    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click

        ' EndEdit commits the cell still being edited, so a box just ticked or a date just typed
        ' is read below.
        grdData.EndEdit()

        Dim strData As String = ""
        For Each row As DataGridViewRow In grdData.Rows
            Dim booAbsent As Boolean = CBool(row.Cells("Absent").Value)
            ' Appending "" turns an empty cell's value into an empty string before it is trimmed.
            Dim strEnds As String = CStr(row.Cells("Ends").Value & "").Trim
            Dim dtEnds As Date
            If strEnds <> "" Then
                ' Any text Date.TryParse accepts is rewritten as yyyy-MM-dd. The first row with an
                ' unparsable date stops the save before anything is sent.
                If Not Date.TryParse(strEnds, dtEnds) Then
                    tslStatus.Text = "The date for queue " & CStr(row.Cells("Queue").Value) & " is not a date."
                    Exit Sub
                End If
                strEnds = dtEnds.ToString("yyyy-MM-dd")
            End If
            ' A row that is not absent always sends a blank date, even if a date was typed.
            If Not booAbsent Then strEnds = ""
            ' Each row adds 23 characters: the name cut or padded to 12, then "Y" or "N", then the
            ' date padded to 10. Queue "AP" not absent gives "AP", 10 spaces, "N", then 10 spaces.
            strData &= Strings.Left(CStr(row.Cells("Queue").Value), 12).PadRight(12, " "c) & If(booAbsent, "Y", "N") & strEnds.PadRight(10, " "c)
        Next

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""
        tslStatus.Text = "Saving..."
        ' The form closes only when the server accepts the data; otherwise the error stays in the
        ' status line.
        If SendSocketRequest("03", "09", strData, records, strError) Then
            Me.Close()
        Else
            tslStatus.Text = strError
        End If

    End Sub

End Class

Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The route of the requisition selected in the owning frmMain, step by step (socket 03/10):
''' queue, who acted, what and when; the step it waits in is marked. Read-only.
''' </summary>
Public Class frmShow

    ''' <summary>
    ''' Load only sets the caption and the columns. The route is fetched in Shown, so the window is
    ''' visible before the socket call blocks.
    ''' </summary>
    Private Sub frmShow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
        Me.Text = "Show Requisition " & CType(Owner, frmMain).QueueSelectedReq

        With grdData
            .Columns.Add("Seq", "Seq")
            .Columns.Add("Queue", "Queue")
            .Columns.Add("User", "User")
            .Columns.Add("Action", "Action")
            .Columns.Add("Date", "Date")
            .Columns.Add("Current", "Current")
            .Columns("Seq").Width = 40
            .Columns("Queue").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

    End Sub

    Private Sub frmShow_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""

        ' The request key is the selected row's sequence and suffix text padded to 18 characters.
        ' Each reply record is read as 80 characters.
        If Not SendSocketRequest("03", "10", CType(Owner, frmMain).QueueSelectedSeqSuf.PadRight(18, " "c), records, strError, 80) Then
            tslStatus.Text = strError
            Exit Sub
        End If

        For Each strRec As String In records
            ' Each record has fixed positions: 1–2 step, 3–32 queue, 33–48 user, 49–58 action,
            ' 59–68 date. A "Y" at position 69 marks the step the requisition waits in.
            Dim booCurrent As Boolean = Mid(strRec, 69, 1) = "Y"
            Dim intRow As Integer = grdData.Rows.Add(Mid(strRec, 1, 2).Trim, Mid(strRec, 3, 30).Trim, Mid(strRec, 33, 16).Trim,
                                                     Mid(strRec, 49, 10).Trim, Mid(strRec, 59, 10).Trim, If(booCurrent, "<< Current", ""))
            If booCurrent Then
                ' The waiting step is shown in bold on light blue as well as marked in the Current
                ' column.
                grdData.Rows(intRow).DefaultCellStyle.Font = New Font(grdData.Font, FontStyle.Bold)
                grdData.Rows(intRow).DefaultCellStyle.BackColor = Color.LightBlue
            End If
        Next
        ' Clears the grid's default selection so only the marked step stands out.
        grdData.ClearSelection()

        tslStatus.Text = If(grdData.Rows.Count = 0, "No route found.", "Requisition: " & CType(Owner, frmMain).QueueSelectedReq)

    End Sub

End Class

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.GLDSYS

''' <summary>
''' For a routing superuser: the queues of the district (socket 13/05, read by frmMain) to work in
''' place of the user's own. Choosing another user's queue sets strSuperuserQueue; choosing one of
''' the user's own queues clears it. Either asks frmMain to refresh (booNeedToRefreshQueue).
''' </summary>
Public Class frmSuperuser

    ''' <summary>
    ''' Holds the queues in the order they are added to the grid. SelectQueue relies on this,
    ''' mapping the current row's index back to an entry.
    ''' </summary>
    Private _Queues As New List(Of M_REQ_QUEUE)

    ''' <summary>
    ''' A Nothing array leaves the list empty, and null entries are skipped, so the grid and list
    ''' stay the same length.
    ''' </summary>
    Public Sub New(queue() As M_REQ_QUEUE)
        InitializeComponent()
        If Not IsNothing(queue) Then
            For Each q As M_REQ_QUEUE In queue
                If q IsNot Nothing Then _Queues.Add(q)
            Next
        End If
    End Sub

    Private Sub frmSuperuser_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")

        With grdData
            .Columns.Add("Seq", "Seq")
            .Columns.Add("Queue", "Queue")
            .Columns.Add("Description", "Description")
            .Columns.Add("Owner", "Owner")
            .Columns("Seq").Width = 40
            .Columns("Description").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

        For Each q As M_REQ_QUEUE In _Queues
            Dim intRow As Integer = grdData.Rows.Add(q.QueueSeq.Trim, q.QueueName.Trim, q.Description.Trim, q.Owner.Trim)
            ' Puts the cursor on the row of the queue already being worked, so Select keeps it
            ' unless the user moves.
            If q.QueueName.Trim = strSuperuserQueue.Trim Then grdData.CurrentCell = grdData.Item(0, intRow)
        Next

        ' Status shows no queues, the borrowed queue, or the user's own queues, in that order of
        ' checks.
        If _Queues.Count = 0 Then
            tslStatus.Text = "No queues found."
        ElseIf strSuperuserQueue.Trim <> "" Then
            tslStatus.Text = "Working queue " & strSuperuserQueue.Trim & "."
        Else
            tslStatus.Text = "Working your own queues."
        End If
        ' Select is disabled when there is nothing to choose.
        tsbSelect.Enabled = _Queues.Count > 0

    End Sub

    Private Sub tsbSelect_Click(sender As Object, e As EventArgs) Handles tsbSelect.Click
        SelectQueue()
    End Sub

    Private Sub grdData_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdData.CellDoubleClick
        ' A double-click on the header row has RowIndex -1 and is ignored.
        If e.RowIndex >= 0 Then SelectQueue()
    End Sub

    Private Sub SelectQueue()

        If grdData.CurrentRow Is Nothing Then Exit Sub
        Dim q As M_REQ_QUEUE = _Queues(grdData.CurrentRow.Index)

        ' Picking a queue the user owns clears strSuperuserQueue, returning to their own queues.
        ' The match ignores case and surrounding spaces.
        If q.Owner.Trim.ToUpper = TELTANORClass.UserXrefNo.Trim.ToUpper Then
            strSuperuserQueue = ""
        Else
            strSuperuserQueue = q.QueueName.Trim
        End If
        ' The refresh flag is set before closing, so either choice makes frmMain refresh.
        booNeedToRefreshQueue = True
        Me.Close()

    End Sub

End Class

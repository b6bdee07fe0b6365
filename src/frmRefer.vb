Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Refers the requisition selected in the owning frmMain back to a queue of its route before its
''' current one (socket 03/03 lists them, 03/04 refers it with the comment lines). Owner must be a
''' frmMain; Save and the navigation buttons move through the rows checked in its grid.
''' </summary>
Public Class frmRefer

    Private _strCommentLines As New List(Of String)
    Private _strCurrentReq As String = ""

    'Public Data
    Friend _ReferLegend() As ReferLegend = Nothing  'Queues the requisition can go to, one per grid row

    Friend Structure ReferLegend
        Dim SequenceNumber As String
        Dim QueueName As String
    End Structure

    ' Words of the window; frmReRoute sets its own.
    Protected _strCaption As String = "Refer Requisition"
    Protected _strVerb As String = "refer"
    Protected _strDone As String = "referred"

    Private ReadOnly Property Main As frmMain
        Get
            Return CType(Owner, frmMain)
        End Get
    End Property

    Private Sub frmRefer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
        Me.Text = _strCaption
        FormatMainGrid()
    End Sub

    Private Sub frmRefer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        GetRequisition()
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        SaveData()
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    Private Sub tsbFirst_Click(sender As Object, e As EventArgs) Handles tsbFirst.Click
        Main.MoveToFirstInGrid()
        GetRequisition()
    End Sub

    Private Sub tsbPrevious_Click(sender As Object, e As EventArgs) Handles tsbPrevious.Click
        Main.MoveToPreviousInGrid()
        GetRequisition()
    End Sub

    Private Sub tsbNext_Click(sender As Object, e As EventArgs) Handles tsbNext.Click
        Main.MoveToNextInGrid()
        GetRequisition()
    End Sub

    Private Sub tsbLast_Click(sender As Object, e As EventArgs) Handles tsbLast.Click
        Main.MoveToLastInGrid()
        GetRequisition()
    End Sub

    Private Sub txtComments_TextChanged(sender As Object, e As EventArgs) Handles txtComments.TextChanged
        _strCommentLines = CommentLines(txtComments.Text)
        lblLinesRemaining.Text = (10 - _strCommentLines.Count) & If(10 - _strCommentLines.Count = 1, " line remaining.", " lines remaining.")
    End Sub

    ''' <summary>Loads the queues for the owner's current requisition and clears the comments.</summary>
    Private Sub GetRequisition()

        Me.Enabled = False
        _strCurrentReq = Main.QueueSelectedReq
        lblReq.Text = "Requisition: " & _strCurrentReq
        txtComments.Text = ""
        grdMain.Rows.Clear()
        _ReferLegend = Nothing

        DisplayStatus(LoadReferLegend())

        If Not IsNothing(_ReferLegend) Then
            For i As Integer = 0 To UBound(_ReferLegend)
                grdMain.Rows.Add(_ReferLegend(i).SequenceNumber.Trim, _ReferLegend(i).QueueName.Trim)
            Next
        End If

        ' With more than one queue the user must pick a row; with one, that row is the target.
        If grdMain.Rows.Count > 1 Then
            lblGrid.Text = "Select queue to " & _strVerb & " requisition to:"
        Else
            lblGrid.Text = "Requisition will be " & _strDone & " to the following queue:"
        End If

        Me.Enabled = True
        EnableDisableFields()

    End Sub

    ''' <summary>Fills _ReferLegend from socket 03/03; returns the text for the status line.</summary>
    Protected Overridable Function LoadReferLegend() As String

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""

        If Not SendSocketRequest("03", "03", Main.QueueSelectedSeqSuf.PadRight(18, " "c), records, strError, 32) Then Return strError

        For Each strRec As String In records
            AddLegend(Mid(strRec, 1, 2), Mid(strRec, 3, 30))
        Next

        Return If(records.Count = 0, "There is no queue to refer this requisition to.", "")

    End Function

    ''' <summary>Sends the referral to the chosen queue (socket 03/04).</summary>
    Friend Overridable Function SendReferral(queue As ReferLegend, strComments As String, ByRef strError As String) As Boolean
        Dim records As List(Of String) = Nothing
        Return SendSocketRequest("03", "04", Main.QueueSelectedSeqSuf.PadRight(18, " "c) & queue.SequenceNumber.PadRight(2, " "c) & strComments, records, strError)
    End Function

    Protected Sub AddLegend(strSeq As String, strName As String)
        Dim i As Integer = If(IsNothing(_ReferLegend), 0, UBound(_ReferLegend) + 1)
        ReDim Preserve _ReferLegend(i)
        _ReferLegend(i).SequenceNumber = strSeq
        _ReferLegend(i).QueueName = strName
    End Sub

    ''' <summary>
    ''' On success the owner's check for this row is cleared; the form closes when no checked row is
    ''' left, otherwise it goes on with the next one.
    ''' </summary>
    Private Sub SaveData()

        If grdMain.Rows.Count = 0 OrElse grdMain.CurrentRow Is Nothing Then Exit Sub

        If _strCommentLines.Count > 10 Then
            MessageBox.Show("You have exceeded the maximum available comment lines.", "Edit Comment", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim strError As String = ""
        DisplayStatus("Saving...")
        Me.Enabled = False
        Dim booSuccess As Boolean = SendReferral(_ReferLegend(grdMain.CurrentRow.Index), CommentBlock(_strCommentLines), strError)
        Me.Enabled = True

        If Not booSuccess Then
            DisplayStatus(strError)
            Exit Sub
        End If

        _booRereadQueue = True   'Re-read the queue.

        Main.ClearCheckForRow()
        If Main.GridHasCheckedRow = False Then
            Me.Close()  'All selected requisitions are done.
            Exit Sub
        End If

        Main.MoveToNextInGrid()
        If Main.QueueSelectedReq = _strCurrentReq Then Main.MoveToFirstInGrid()
        GetRequisition()
        DisplayStatus("Record " & _strDone & ".")

    End Sub

    Private Sub EnableDisableFields()

        Dim booEditable As Boolean = grdMain.Rows.Count > 0 AndAlso __GlobalSecurityFlag <> "R"
        grpMain.Enabled = booEditable
        tsbSave.Enabled = booEditable

        tsbFirst.Enabled = Main.FirstButtonEnabled
        tsbPrevious.Enabled = Main.PreviousButtonEnabled
        tsbNext.Enabled = Main.NextButtonEnabled
        tsbLast.Enabled = Main.LastButtonEnabled

    End Sub

    Private Sub FormatMainGrid()
        With grdMain
            .Columns.Add("Seq", "Seq")
            .Columns("Seq").Width = 40
            .Columns("Seq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Add("Queue Name", "Queue Name")
            .Columns("Queue Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
    End Sub

    Private Sub DisplayStatus(msg As String)
        tslStatus.Text = msg
    End Sub

End Class

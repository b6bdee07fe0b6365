Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORNetRestClients.DTO.HRSPay

''' <summary>
''' Approves the selected row of the owner's current tab with a note of up to 10 lines of 50
''' characters, then moves to the next selected row and closes when none is left. On the HR tab the
''' lines go with the approval as HrrqApprovalActionCommentsDto; on the requisition tab they ride in
''' the approval request (03/06) through _ReqApprovalComments. Owner must be a frmMain.
''' </summary>
Public Class frmReqNotes

    Private _booHRWF As Boolean
    Private _booUpdateSuccess As Boolean
    Private _booEnterPONumber As Boolean
    Private _AssignedPO As String = ""

    Private ReadOnly Property Main As frmMain
        Get
            Return CType(Owner, frmMain)
        End Get
    End Property

    Private Sub frmReqNotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
        _booHRWF = (Main.TabSelected = Main.TabHRQueue.Name)
        ShowRow()
    End Sub

    Private Sub ShowRow()
        If _booHRWF Then
            lblRequest.Text = "Request: " & Main.QueueSelectedHRWF & "  " & Main.QueueSelectedDescHRWF
        Else
            lblRequest.Text = "Requisition: " & Main.QueueSelectedReq & "  " & Main.QueueSelectedVenName
        End If
        txtComments.Text = ""
        txtComments.Focus()
    End Sub

    Private Sub txtComments_TextChanged(sender As Object, e As EventArgs) Handles txtComments.TextChanged
        Dim intLeft As Integer = 10 - CommentLines(txtComments.Text).Count
        lblLinesRemaining.Text = intLeft & If(intLeft = 1, " line remaining.", " lines remaining.")
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnApprove_Click(sender As Object, e As EventArgs) Handles btnApprove.Click
        Dim lines As List(Of String) = CommentLines(txtComments.Text)
        If lines.Count = 0 Then
            MsgBox("Enter the note to approve with.")
            Exit Sub
        End If
        If lines.Count > 10 Then
            MessageBox.Show("You have exceeded the maximum available comment lines.", "Edit Comment", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.Enabled = False
        Dim booSuccess As Boolean = If(_booHRWF, ApproveHRWF(lines), ApproveReq(lines))
        Me.Enabled = True
        If Not booSuccess Then Exit Sub

        _booRereadQueue = True
        Main.ClearCheckForRow()
        If Not Main.GridHasCheckedRow() Then
            Me.Close()
            Exit Sub
        End If
        Main.MoveToNextInGrid()
        ShowRow()
    End Sub

    Private Function ApproveHRWF(lines As List(Of String)) As Boolean
        Dim comments As New List(Of HrrqApprovalActionCommentsDto)
        For i As Integer = 0 To lines.Count - 1
            comments.Add(New HrrqApprovalActionCommentsDto With {.CommentLineNo = i, .Comment = lines(i)})
        Next
        Return Main.MakeCallForApprovalHRWF(comments)
    End Function

    ''' <summary>
    ''' Sends frmMain's approval (03/06) with the comment block, and again with a PO number when the
    ''' server cannot assign one, as frmMain's own approval does.
    ''' </summary>
    Private Function ApproveReq(lines As List(Of String)) As Boolean
        _ReqApprovalComments = CommentBlock(lines)
        AddHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf WatchApproval
        Try
            Main.GetReqApproval(EntryPoint.GLSocketProxy)
            If Not _booUpdateSuccess AndAlso _booEnterPONumber Then
                _booPONumEntered = False
                Dim frmPO As New frmPONumber
                frmPO.ShowDialog(Me)
                If _booPONumEntered Then Main.GetReqApproval(EntryPoint.GLSocketProxy)
            End If
        Finally
            RemoveHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf WatchApproval
            _ReqApprovalComments = ""
        End Try
        If _AssignedPO.Trim <> "" Then
            Dim intAppPONums As Integer = If(IsNothing(_ApprovedPOs), 0, UBound(_ApprovedPOs) + 1)
            ReDim Preserve _ApprovedPOs(intAppPONums)
            _ApprovedPOs(intAppPONums).PONum = _AssignedPO
            _ApprovedPOs(intAppPONums).ReqNum = Main.QueueSelectedReq
            _ApprovedPOs(intAppPONums).AppDate = Now
        End If
        Return _booUpdateSuccess
    End Function

    ''' <summary>Notes the outcome of the approval reply that frmMain's handler processes.</summary>
    Private Sub WatchApproval(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd <> "03" OrElse MH.strOption <> "06" Then Exit Sub
        Select Case MH.strStatus
            Case "01"
                _booUpdateSuccess = False : _booEnterPONumber = False : _AssignedPO = ""
            Case "02"
                _booUpdateSuccess = True : _AssignedPO = Mid(strInfo, 46, 6)
            Case "04"
                _booEnterPONumber = (Mid(strInfo, 1, 47) = "Error: Could not automatically assign PO number")
        End Select
    End Sub

End Class

Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Assigns the PO, with an optional PO number and note lines, to the requisitions checked in the
''' owning frmMain, one at a time. Save sends socket 03/13 in the layout of frmMain's GetPONumber
''' with the note lines after position 36, records the PO in _ApprovedPOs, clears the row's check
''' and goes on with the next checked row; the queue is reread when the form closes.
''' </summary>
Public Class frmAssignPONote

    Private Const CAutoPOError As String = "Error: Could not automatically assign PO number"
    Private _strCommentLines As New List(Of String)

    Private ReadOnly Property Main As frmMain
        Get
            Return CType(Owner, frmMain)
        End Get
    End Property

    Private Sub frmAssignPONote_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
    End Sub

    Private Sub frmAssignPONote_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        GetRequisition()
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        SaveData()
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    Private Sub txtComments_TextChanged(sender As Object, e As EventArgs) Handles txtComments.TextChanged
        _strCommentLines = CommentLines(txtComments.Text)
        lblLinesRemaining.Text = (10 - _strCommentLines.Count) & If(10 - _strCommentLines.Count = 1, " line remaining.", " lines remaining.")
    End Sub

    Private Sub GetRequisition()
        lblReq.Text = "Requisition: " & Main.QueueSelectedReq & "    Vendor: " & Main.QueueSelectedVenName
        txtPONumber.Text = ""
        txtComments.Text = ""
        tsbSave.Enabled = __GlobalSecurityFlag <> "R"
        txtPONumber.Focus()
    End Sub

    Private Sub SaveData()

        Dim strPO As String = txtPONumber.Text.Trim
        If strPO <> "" AndAlso (strPO.Length <> 6 OrElse Not strPO.All(AddressOf Char.IsDigit)) Then
            MsgBox("The PO number must be six digits.")
            Exit Sub
        End If
        If _strCommentLines.Count > 10 Then
            MessageBox.Show("You have exceeded the maximum available comment lines.", "Edit Comment", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If strPO <> "" Then
            _SetPONumber = strPO
            _booPONumEntered = True
        End If

        ' The layout of frmMain.GetPONumber: key, referred flag, PO number entered, sort; then the note.
        Dim strMessage As String = "".PadRight(556, " "c)
        Mid(strMessage, 1, 18) = Main.QueueSelectedSeqSuf.PadRight(18, " "c)
        Mid(strMessage, 19, 1) = Main.QueueReqReferredFlag.PadRight(1, " "c)
        If _booPONumEntered = True Then
            Mid(strMessage, 28, 1) = "Y"
            Mid(strMessage, 29, 6) = _SetPONumber
            _booPONumEntered = False
        End If
        Mid(strMessage, 35, 2) = "00"
        Mid(strMessage, 37, 500) = CommentBlock(_strCommentLines)

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""
        tslStatus.Text = "Saving..."
        Me.Enabled = False
        Dim booSuccess As Boolean = SendSocketRequest("03", "13", strMessage, records, strError)
        Me.Enabled = True

        If Not booSuccess Then
            If strError.StartsWith(CAutoPOError) Then
                tslStatus.Text = "A PO number could not be assigned automatically: enter one."
                txtPONumber.Focus()
            Else
                tslStatus.Text = strError
            End If
            Exit Sub
        End If

        Dim strAssignedPO As String = If(records.Count > 0, Mid(records(0), 51, 6).Trim, "")
        If strAssignedPO <> "" Then
            Dim intAppPONums As Integer = If(IsNothing(_ApprovedPOs), 0, UBound(_ApprovedPOs) + 1)
            ReDim Preserve _ApprovedPOs(intAppPONums)
            _ApprovedPOs(intAppPONums).PONum = strAssignedPO
            _ApprovedPOs(intAppPONums).ReqNum = Main.QueueSelectedReq
            _ApprovedPOs(intAppPONums).AppDate = Now
        End If

        _booRereadQueue = True

        Main.ClearCheckForRow()
        If Main.GridHasCheckedRow = False Then
            Me.Close()  'All selected requisitions are done.
            Exit Sub
        End If

        Main.MoveToFirstInGrid()
        GetRequisition()
        tslStatus.Text = If(strAssignedPO <> "", "PO " & strAssignedPO & " assigned.", "Record Updated.")

    End Sub

End Class

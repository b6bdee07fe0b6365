Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Repairs the route of a requisition the user names (socket 03/08): the server rebuilds the route
''' and puts the requisition back in the queue of its first step not yet approved; the form shows
''' what the server did, or its error.
''' </summary>
Public Class frmRepairRoute

    Private Sub frmRepairRoute_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
    End Sub

    Private Sub btnRepair_Click(sender As Object, e As EventArgs) Handles btnRepair.Click

        Dim strReq As String = txtReqNo.Text.Trim
        If strReq = "" OrElse Not IsNumeric(strReq) OrElse strReq.Length > 6 Then
            MsgBox("Enter a requisition number of up to six digits.")
            Exit Sub
        End If

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""
        Me.Cursor = Cursors.WaitCursor
        txtResult.Text = "Repairing route..."
        If SendSocketRequest("03", "08", TELTANORClass.UserDiNo.PadRight(2, " "c) & strReq.PadLeft(6, "0"c), records, strError, 100) Then
            txtResult.Text = If(records.Count > 0, records(0).Trim, "Route of requisition " & strReq & " repaired.")
        Else
            txtResult.Text = strError
        End If
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class

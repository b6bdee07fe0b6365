Imports TELTANORSystem.TELTANORNetBase

''' <summary>The PO numbers assigned by approvals since the program started (_ApprovedPOs), read-only.</summary>
Public Class frmApprovedPOs

    Private Sub frmApprovedPOs_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")

        With grdData
            .Columns.Add("PO", "PO Number")
            .Columns.Add("Req", "Requisition")
            .Columns.Add("Date", "Date Approved")
            .Columns("Date").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

        ' _ApprovedPOs stays Nothing until the first PO is recorded, so UBound is only called on
        ' an existing array.
        If Not IsNothing(_ApprovedPOs) Then
            For i As Integer = 0 To UBound(_ApprovedPOs)
                ' Rows keep the array's order of recording; "hh" with "tt" gives a 12-hour clock,
                ' so 14:05 shows as 02:05 PM.
                grdData.Rows.Add(_ApprovedPOs(i).PONum.Trim, _ApprovedPOs(i).ReqNum.Trim, _ApprovedPOs(i).AppDate.ToString("MM/dd/yyyy hh:mm tt"))
            Next
        End If

        ' The status counts grid rows, so a Nothing array gives the no-approvals message.
        tslStatus.Text = If(grdData.Rows.Count = 0, "No POs have been approved.", grdData.Rows.Count & " PO(s) approved.")

    End Sub

End Class

''' <summary>
''' The shape the project's read-only lists share (frmApprovalNotes, frmApprovedPOs, frmShow): a
''' toolbar with Close, a status line and a read-only grid.
''' </summary>
Public Class frmReadOnlyList

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

End Class

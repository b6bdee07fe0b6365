''' <summary>
''' The shape the project's list forms share (frmApprovalNotes, frmApprovedPOs, frmShow, and with a
''' button of their own frmSetAbsence and frmSuperuser): a toolbar with Close, a status line and a
''' read-only grid.
''' </summary>
Public Class frmReadOnlyList

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

End Class

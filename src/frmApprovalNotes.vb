Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The approval and referral comments recorded for a requisition, read-only. frmMain passes the
''' requisition's routing key (grid column 15) and its number; socket 03/11 returns the comment
''' lines, and the lines of one action are shown together in one row.
''' </summary>
Public Class frmApprovalNotes

    Private _strKey As String
    Private _strReqNo As String

    Public Sub New(routingKey As String, reqNo As String)
        InitializeComponent()
        _strKey = routingKey
        _strReqNo = reqNo
    End Sub

    Private Sub frmApprovalNotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
        Me.Text = "Approval Notes - Requisition " & _strReqNo.Trim

        With grdData
            .Columns.Add("Date", "Date")
            .Columns.Add("User", "User")
            .Columns.Add("Action", "Action")
            .Columns.Add("Comment", "Comment")
            .Columns("Comment").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("Comment").DefaultCellStyle.Font = New Font("Courier New", 8.25)
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With

    End Sub

    Private Sub frmApprovalNotes_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""

        If Not SendSocketRequest("03", "11", _strKey.Trim.PadRight(18, " "c), records, strError, 90) Then
            tslStatus.Text = strError
            Exit Sub
        End If

        Dim intRow As Integer = -1
        For Each strRec As String In records
            Dim strDate As String = Mid(strRec, 1, 10).Trim
            Dim strUser As String = Mid(strRec, 11, 16).Trim
            Dim strAction As String = Mid(strRec, 27, 10).Trim
            Dim strComment As String = Mid(strRec, 37, 50).TrimEnd
            ' A comment of several lines comes as several records of the same date, user and action.
            If intRow >= 0 AndAlso CStr(grdData.Item(0, intRow).Value) = strDate AndAlso CStr(grdData.Item(1, intRow).Value) = strUser _
                AndAlso CStr(grdData.Item(2, intRow).Value) = strAction Then
                grdData.Item(3, intRow).Value = CStr(grdData.Item(3, intRow).Value) & vbNewLine & strComment
            Else
                intRow = grdData.Rows.Add(strDate, strUser, strAction, strComment)
            End If
        Next

        ' Each comment line gets a line of the row (the grid's own row sizing does not count line breaks everywhere).
        For Each r As DataGridViewRow In grdData.Rows
            r.Height = CStr(r.Cells(3).Value).Split(CChar(vbLf)).Length * grdData.Columns(3).DefaultCellStyle.Font.Height + 8
        Next
        tslStatus.Text = If(grdData.Rows.Count = 0, "No records found.", grdData.Rows.Count & " record(s) found.")

    End Sub

End Class

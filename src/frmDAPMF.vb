Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORNetRestClients
Imports TELTANORNetRestClients.DTO.HRSPay

''' <summary>
''' Creates the positions of an HR request at the end of its route: asks how many, takes their
''' numbers in frmEnterMultiplePositions and stores them on the server. Sets _PositionAdded when the
''' positions were stored; Cancel stores nothing.
''' </summary>
Public Class frmDAPMF

    Private _ReqNo As String

    Public Sub New(ByVal mode As TELTANOREnumerations.DATA_FORM_MODE, ByVal reqNo As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _ReqNo = reqNo

    End Sub

    Private Sub frmDAPMF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
        lblRequest.Text = "Request: " & _ReqNo
        Dim errMsg As String = ""
        Dim request As HrrqRequestDto = Nothing
        If New WebApiSyncCalls(Of HrrqRequestDto)().GetSingleRecord(String.Format("/HrrqRequests/{0}/{1}", TELTANORClass.UserDiNo, _ReqNo), request, errMsg) AndAlso request IsNot Nothing Then
            txtDescription.Text = request.Descr
        Else
            lblStatus.Text = errMsg
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        _PositionNumbers = Nothing
        Dim frm As New frmEnterMultiplePositions(TELTANORClass.UserDiNo, TELTANORClass.UserYear, CInt(numPositions.Value))
        frm.ShowDialog(Me)
        If _PositionNumbers Is Nothing Then Exit Sub

        Me.Enabled = False
        lblStatus.Text = "Saving..."
        Dim errMsg As String = ""
        Dim result As HrrqRoutingActionResultDto = Nothing
        Dim booSuccess As Boolean = New WebApiSyncCalls(Of HrrqRoutingActionResultDto)().UpDateSingleRecord(Of List(Of String))(
            String.Format("/HrrqPositions/{0}/{1}/{2}", TELTANORClass.UserDiNo, getFullYear(TELTANORClass.UserYear), _ReqNo), result, errMsg, _PositionNumbers.ToList())
        Me.Enabled = True
        If Not booSuccess Then
            lblStatus.Text = errMsg
            Exit Sub
        End If
        _PositionAdded = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class

''' <summary>
''' Reroutes the requisition selected in the owning frmMain to any queue of the district: the same
''' form as frmRefer, with every queue of socket 03/07 as the choice and socket 03/05 to move it.
''' </summary>
Public Class frmReRoute

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        _strCaption = "Reroute Requisition"
        _strVerb = "reroute"
        _strDone = "rerouted"
    End Sub

    ''' <summary>Every queue of the district, in the layout of the legend (03/02): stride 109.</summary>
    Protected Overrides Function LoadReferLegend() As String

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""

        If Not SendSocketRequest("03", "07", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo.PadRight(2, " "c), records, strError, 109) Then Return strError

        For Each strRec As String In records
            AddLegend(Mid(strRec, 1, 2), Mid(strRec, 3, 30))
        Next

        Return If(records.Count = 0, "There is no queue to reroute this requisition to.", "")

    End Function

    Friend Overrides Function SendReferral(queue As ReferLegend, strComments As String, ByRef strError As String) As Boolean
        Dim records As List(Of String) = Nothing
        Return SendSocketRequest("03", "05", CType(Owner, frmMain).QueueSelectedSeqSuf.PadRight(18, " "c) & Strings.Left(queue.QueueName.Trim, 12).PadRight(12, " "c) & strComments, records, strError)
    End Function

End Class

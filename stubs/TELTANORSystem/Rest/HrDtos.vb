' Replaces part of the maker's in-house framework, which cannot be had: the records of the HR Web API (JSON property names = these names).
Namespace TELTANORNetRestClients.DTO.HRSPay
    Public Class HrwfQueueDto
        Public Property QueueName As String
        Public Property Description As String
    End Class

    Public Class HrwfUserDto
        Public Property UserId As String
        Public Property Name As String
    End Class

    ''' <summary>A request waiting in one of the user's queues.</summary>
    Public Class HrrqWaitingRequestsDto
        Public Property Sequence As String
        Public Property Series As String
        Public Property Suffix As String
        Public Property WfReqNo As String
        Public Property RequestReferredFlag As String
        Public Property EndOfRouteFlag As String
        Public Property WfDesc As String
        Public Property FunctionId As String
        Public Property FunctionDesc As String
        Public Property FunctionType As String
        Public Property ReferenceValue As String
        Public Property RequestDate As Date
        Public Property RequestUserId As String
        Public Property QueueName As String
        Public Property DateQueued As Date
        Public Property DiNo As String
        Public Property YrNo As String
        Public Property RequestSpecificData As String
    End Class

    Public Class HrrqRequestDto
        Public Property WfReqNo As String
        Public Property AuditDate As String
        Public Property AuditId As String
        Public Property AuditTime As String
        Public Property Descr As String
        Public Property DiNo As String
        Public Property FunctionId As String
        Public Property LastActionDate As String
        Public Property LastChgDate As String
        Public Property MiscFlag01 As String
        Public Property MiscFlag02 As String
        Public Property MiscFlag03 As String
        Public Property MiscFlag04 As String
        Public Property MiscFlag05 As String
        Public Property MiscFlag06 As String
        Public Property MiscFlag07 As String
        Public Property MiscFlag08 As String
        Public Property MiscFlag09 As String
        Public Property MiscFlag10 As String
        Public Property ReferenceValue As String
        Public Property RequestUserId As String
        Public Property YrNo As String
        Public Property HrwfAppData As List(Of HrwfAppDataDto)
    End Class

    Public Class HrwfAppDataDto
        Public Property FieldName As String
        Public Property FieldData As String
    End Class

    Public Class HrrqApprovalActionCommentsDto
        Public Property CommentLineNo As Integer
        Public Property Comment As String
    End Class

    Public Class HrrqApprovalActionDto
        Public Property CompleteRouteFlag As String
        Public Property HRRQApprovalComments As List(Of HrrqApprovalActionCommentsDto)
        Public Property ManualAssignFlag As String
        Public Property ManualAssignmentValue As String
        Public Property RequestFunction As String
        Public Property RequestId As String
        Public Property RequestSequence As String
        Public Property RequestSeries As String
        Public Property RequestSuffix As String
        Public Property EmployeeId As String
    End Class

    Public Class HrrqRoutingActionResultDto
    End Class

    ''' <summary>One step of a request's route with its comments.</summary>
    Public Class HRRQRoutingHistoryDto
        Public Property SeqNo As Integer
        Public Property Queue As String
        Public Property PermissionUser As String
        Public Property Action As String
        Public Property ActionDate As String
        Public Property CurrentStep As Boolean
        Public Property HRRQRoutingHistComments As List(Of HRRQRoutingHistCommentsDto)
    End Class

    Public Class HRRQRoutingHistCommentsDto
        Public Property Comment As String
    End Class

    Public Class HRRQReferralUpdateRequestDto
        Public Property ReqId As Integer
        Public Property Seq As Integer
        Public Property Series As Integer
        Public Property Suffix As Integer
        Public Property [Function] As String
        Public Property EmployeeId As String
        Public Property NodeSeq As Integer
        Public Property NodeQueue As String
        Public Property HRRQReferralComments As List(Of HRRQReferralActionCommentsDto)
    End Class

    Public Class HRRQReferralActionCommentsDto
        Public Property CommentLineNo As Integer
        Public Property Comment As String
    End Class

    Public Class HRRQReferralUpdateDto
    End Class

    Public Class HRRQReferralNodesRequestDto
        Public Property ReqId As String
        Public Property Seq As String
        Public Property Series As String
        Public Property Suffix As String
        Public Property EmployeeId As String
        Public Property [Function] As String
        Public Property RequestReferred As String
    End Class

    Public Class HRRQReferralNodesDto
        Public Property SeqNo As Integer
        Public Property Queue As String
        Public Property QueueName As String
    End Class
End Namespace

Namespace TELTANORNetRestClients.DTO.HRSPay.Hrrq
    ''' <summary>One WFNP note of an HR request.</summary>
    Public Class HRRQHrTextRequestsDto
    End Class
End Namespace

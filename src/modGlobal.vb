Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORNetRestClients.DTO.HRSPay

''' <summary>
''' Values shared by frmMain and the forms it opens: the queues read from the server, the user's
''' security records and settings, and the flags the dialogs set for frmMain to read back.
''' </summary>
Public Module modGlobal

#Region "Structures"
    ''' <summary>One requisition of the queue (socket reply 03/01).</summary>
    Public Structure QueueResultData
        Dim ReqNumber As String
        Dim ReqDescription As String
        Dim DateAdded As String
        Dim Series As String
        Dim QueueKey As String
        Dim QueueSeqNo As String
        Dim RoutingSeqSuf As String
        Dim ReferredFlag As String
        Dim VendorName As String
        Dim Amount As String
        Dim SubmittedUser As String
        Dim SubmittedGroup As String
        Dim NotesPresent As String
        Dim POAssignFlag As String
        Dim DeliveryDate As String
        Dim SiteCode As String
        Dim Commodity As String
        Dim ReferedBackMode As Boolean
        Dim HasRQNote As Boolean
        Dim AttachmentPresent As Boolean
        Dim ReqWithoutAccts As Boolean
        Dim CanApproveWOAccts As Boolean
        Dim RQARDate As String
        Dim POType As String
    End Structure

    ''' <summary>One queue of the legend (socket reply 03/02).</summary>
    Public Structure QueueLegendData
        Dim SequenceNumber As String
        Dim Name As String
        Dim Owner As String
        Dim AbsentFlag As String
        Dim DateAbsentsEnds As String
    End Structure

    ''' <summary>A PO number assigned by an approval of this session.</summary>
    Public Structure ApprovedPOData
        Dim PONum As String
        Dim ReqNum As String
        Dim AppDate As Date
    End Structure

    ''' <summary>One age filter of the HR queue: slot 0 Today, 1 Before Today, 2 to 5 user ranges.</summary>
    Public Structure HRQueueDateRange
        Dim RangeEnabled As Boolean
        Dim RangeFrom As String
        Dim RangeTo As String
        Dim RangeDesc As String
    End Structure

    ''' <summary>One line of the PO quick view (socket reply 05/02).</summary>
    Public Structure POQuickViewData
        Dim Type As String
        Dim SubType As String
        Dim LineNumber As String
        Dim SpecialSubType As String
        Dim Text As String
    End Structure
#End Region

#Region "Requisition queue"
    Public _QueueResults() As QueueResultData
    Public _QueueLegend() As QueueLegendData
    Public _ApprovedPOs() As ApprovedPOData
    Public _IsProcessing As Boolean = False
    Public strSuperuserQueue As String = ""
    Public booNeedToRefreshQueue As Boolean = False
    Public _booRereadQueue As Boolean = False
    Public _booPONumEntered As Boolean = False
    Public _SetPONumber As String = ""
    ''' <summary>Comment lines (10 x 50 characters) that the next requisition approval (03/06) carries.</summary>
    Public _ReqApprovalComments As String = ""
    Public booRoutingEnabled As Boolean = False
    Public booRoutingSuperuser As Boolean = False
    Public strChangeLogDisplay As String = ""
    Public _POTypeDictionary As New Dictionary(Of String, Object)
    Public _BuyerCodeDictionary As New Dictionary(Of String, Object)
    Public _dtM_PO_Type As New DataTable
    Public _dtM_Buyer_Master As New DataTable
    Public booM_PO_Type As Boolean = False
    Public booM_Buyer_Master As Boolean = False
    Public POQuickPeakSettings As String = ""
    Public _POQuickViewInfo As New POQuickViewSettings
#End Region

#Region "Security"
    Public CurrentDistRecord As DistrictRecord
    Public DIYRPOXDSecurity As DIYRPOXDRecord
    Public _USERSEC_GLNOTEPO As UserSecurityManager.USERSEC_GLNOTEPO
    Public _USERSEC_GLNOTERQ As UserSecurityManager.USERSEC_GLNOTERQ
    Public _USERSEC_GLNOTEPM As UserSecurityManager.USERSEC_GLNOTEPM
    Public _USERSEC_PXSITE As UserSecurityManager.USERSEC_PXSITE
    Public _USERSEC_ATTACH As UserSecurityManager.USERSEC_ATTACH
    Public _USERSEC_GUIPURCH As UserSecurityManager.USERSEC_GUIPURCH
    Public _USERSEC_PXENCM As UserSecurityManager.USERSEC_PXENCM
    Public _USERSEC_PXENCD As UserSecurityManager.USERSEC_PXENCD

    ''' <summary>The user's global access flag; "R" means read only.</summary>
    Public ReadOnly Property __GlobalSecurityFlag As String
        Get
            Return UserSecurityManager.GlobalSecurityFlag
        End Get
    End Property
#End Region

#Region "HR queue"
    Public CurrentUser As HrwfUserDto
    Public _HRWFUsers As List(Of HrwfUserDto)
    Public _HRWFQueues As List(Of HrwfQueueDto)
    Public _strHRQueueDataDisplay As String = ""
    Public _HRQueueDateRanges(5) As HRQueueDateRange
    Public _dtHRWFRequestData As New DataTable
    Public _PositionAdded As Boolean = False
    Public _PositionNumbers() As String
#End Region

    Private _UniqueNumber As Integer = 0

    Public ReadOnly Property CurrentDistrict As String
        Get
            Return TELTANORClass.UserDiNo
        End Get
    End Property

    Public ReadOnly Property CurrentYear As String
        Get
            Return TELTANORClass.UserYear
        End Get
    End Property

    ''' <summary>The four-digit year of a two-digit year code, e.g. "26" gives "2026"; a four-digit year stays.</summary>
    Public Function getFullYear(ByVal year As String) As String
        year = Trim(year)
        If year.Length >= 4 Then Return year
        Return "20" & year.PadLeft(2, "0"c)
    End Function

    ''' <summary>A number not handed out before in this run.</summary>
    Public Function GetUniqueNumber() As String
        Return CStr(Threading.Interlocked.Increment(_UniqueNumber))
    End Function

End Module

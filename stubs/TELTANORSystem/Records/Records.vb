' Replaces part of the maker's in-house framework, which cannot be had: master-file records and attachment types.
Imports System.Data

Namespace TELTANORSystem.Databases.GLDSYS
    ''' <summary>A requisition routing queue: QueueSeq(2) QueueName(12) Description(30) Owner(16).</summary>
    Public Class M_REQ_QUEUE
        Public QueueSeq As String = ""
        Public QueueName As String = ""
        Public Description As String = ""
        Public Owner As String = ""

        Public Sub New(mode As String)
        End Sub

        Public Shared Function GetSize(serverDataType As String) As Integer
            Return 60
        End Function

        Public Function FromString(record As String, serverDataType As String) As M_REQ_QUEUE
            record = record.PadRight(GetSize(serverDataType))
            QueueSeq = record.Substring(0, 2)
            QueueName = record.Substring(2, 12)
            Description = record.Substring(14, 30)
            Owner = record.Substring(44, 16)
            Return Me
        End Function
    End Class

    Public Class M_PO_TYPE
        Public Property PotDist As String
        Public Property PotType As String
        Public Property PotDesc As String
    End Class

    Public Class M_BUYER_MASTER
        Public Property BuyDist As String
        Public Property BuyBuyer As String
        Public Property BuyName As String
    End Class
End Namespace

Namespace TELTANORSystem.WCFServices.Wrappers.MarshallerObjects
    ''' <summary>Attachment document types; the HR function types 001001, 001002 and 001003 go by several names.</summary>
    Public Enum AttachmentDocType
        HRMaint = 32
        DocHRReqPayroll = 32
        HrClassAttachments = 32
        HRMaint2 = 33
        DocHRReqHCM = 33
        HrPayRateAttachments = 33
        HRMaint3 = 34
        DocHRReqLeave = 34
        HrActlCostAttachments = 34
    End Enum

    ''' <summary>Attachment list of a document: table 0 has columns gDocType and gDescription.</summary>
    Public Class AttachmentLookupdata
        Public Attachment_DataSet As New DataSet
    End Class
End Namespace

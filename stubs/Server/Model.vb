' Stand-in server: replaces the district's requisition socket server, HR Web API and framework services,
' which cannot be had here. This file holds the data it loads from data/seed.json and the routing rules.
' Dates are kept as days before today ("DaysAgo"), so the seed's "today" stays today.
Imports Newtonsoft.Json.Linq

Public Class SeedData
    Public District As DistrictRec
    Public Users As New List(Of UserRec)
    Public HrQueues As New List(Of HrQueue)
    Public HrRequests As New List(Of HrRequest)
    Public ReqQueues As New List(Of ReqQueue)
    Public Requisitions As New List(Of Requisition)
    Public PoTypes As New List(Of PoType)
    Public Buyers As New List(Of Buyer)
    Public Notes As New List(Of Note)
    Public Attachments As New List(Of Attachment)
    Public Positions As New List(Of String)
End Class

Public Class DistrictRec
    Public DiNo, Name, Year, FullYear, QueueMangErrorType, WarningMessage As String
    Public ToggleYearsEnabled As Boolean
End Class

Public Class UserRec
    Public UserId, Name As String
    Public RoutingEnabled, RoutingSuperuser As Boolean
    Public ChangeLogDisplay As String = "Y"
    ' The security records answered by /svc/security, as they are in the seed.
    Public Security As JObject
End Class

Public Class HrQueue
    Public QueueName, Description As String
    Public Users As New List(Of String)
End Class

Public Class ReqQueue
    Public Seq As Integer
    Public Name, Description, Owner As String
    Public AbsentFlag As String = "N"
    Public AbsentEnds As String = ""

    ' Absent while the flag is set and the end date (yyyy-MM-dd, blank = open) has not passed.
    Public Function IsAbsent() As Boolean
        Dim dEnds As Date
        If AbsentFlag <> "Y" Then Return False
        Return Not Date.TryParse(AbsentEnds, dEnds) OrElse dEnds >= Date.Today
    End Function
End Class

Public Class RStep
    Public Queue As String
    Public User As String = ""
    Public Action As String = ""
    Public DaysAgo As Integer

    Public Function Done() As Boolean
        Return Action <> ""
    End Function
End Class

Public Class Hist
    Public Seq As Integer
    Public Queue, User, Action As String
    Public DaysAgo As Integer
    Public Comments As New List(Of String)
End Class

''' <summary>
''' A request or requisition on its route. CurStep is the 1-based step it waits at (0 = route complete);
''' a step is approved when it has an action.
''' </summary>
Public Class RoutedDoc
    Public Route As New List(Of RStep)
    Public CurStep As Integer
    Public Referred As Boolean
    Public QueuedDaysAgo As Integer
    Public History As New List(Of Hist)

    Public Function CurrentQueue() As String
        Return If(CurStep >= 1 AndAlso CurStep <= Route.Count, Route(CurStep - 1).Queue, "")
    End Function

    Public Function AtLastStep() As Boolean
        Return CurStep >= 1 AndAlso CurStep = Route.Count
    End Function

    ''' <summary>The step after the current one, passing over absent queues; 0 when none is left.</summary>
    Public Function NextStep(absent As Func(Of String, Boolean)) As Integer
        Dim k = CurStep + 1
        Do While k <= Route.Count AndAlso absent(Route(k - 1).Queue)
            k += 1
        Loop
        Return If(k > Route.Count, 0, k)
    End Function

    Private Sub Record(user As String, action As String, comments As List(Of String))
        History.Add(New Hist With {.Seq = CurStep, .Queue = CurrentQueue(), .User = user, .Action = action, .Comments = comments})
    End Sub

    Private Sub Reopen(fromStep As Integer)
        For i = Math.Max(fromStep, 1) - 1 To Route.Count - 1
            Route(i).User = "" : Route(i).Action = "" : Route(i).DaysAgo = 0
        Next
        QueuedDaysAgo = 0
    End Sub

    Public Sub Approve(user As String, action As String, comments As List(Of String), toStep As Integer)
        Record(user, action, comments)
        With Route(CurStep - 1)
            .User = user : .Action = action : .DaysAgo = 0
        End With
        CurStep = toStep
        Referred = False
        QueuedDaysAgo = 0
    End Sub

    ''' <summary>Sends it back to an earlier step; returns an error text or "".</summary>
    Public Function Refer(toStep As Integer, user As String, comments As List(Of String)) As String
        If toStep < 1 OrElse toStep >= CurStep Then Return "Step " & toStep & " is not a step before the current one"
        Record(user, "Referred", comments)
        CurStep = toStep
        Reopen(toStep)
        Referred = True
        Return ""
    End Function

    ''' <summary>Moves it to the queue's step, or to a new step for that queue in place of the current one.</summary>
    Public Sub Reroute(queue As String, user As String, comments As List(Of String))
        Record(user, "Rerouted", comments)
        Dim i = Route.FindIndex(Function(s) s.Queue = queue)
        If i < 0 Then
            Route.Insert(CurStep - 1, New RStep With {.Queue = queue})
            i = CurStep - 1
        End If
        CurStep = i + 1
        Reopen(CurStep)
    End Sub

    ''' <summary>Puts it back at its first step not yet approved; False when every step is approved.</summary>
    Public Function Repair(user As String) As Boolean
        Dim i = Route.FindIndex(Function(s) Not s.Done())
        If i < 0 Then Return False
        CurStep = i + 1
        Record(user, "Repaired", New List(Of String))
        Reopen(CurStep)
        Return True
    End Function

    Public Function HasComments() As Boolean
        Return History.Any(Function(h) h.Comments.Count > 0)
    End Function
End Class

Public Class HrRequest
    Inherits RoutedDoc
    Public WfReqNo As String
    Public Series, Suffix As Integer
    Public FunctionId, FunctionDesc, FunctionType, WfDesc, ReferenceValue, RequestUserId As String
    Public RequestDaysAgo As Integer
    Public RequestSpecificData As String = ""
    Public MiscFlags As String = ""
    Public AppData As New List(Of JObject)
End Class

Public Class ReqLine
    Public Line As Integer
    Public Description As String
    Public Detail As String = ""
    Public Account As String = ""
    Public Qty, UnitPrice, Received As Decimal

    Public Function Amount() As Decimal
        Return Qty * UnitPrice
    End Function
End Class

''' <summary>A PO quick view row kept with the requisition: messages (type 01, subtypes 02-05) and V1/V2 lines.</summary>
Public Class QvMsg
    Public SubType As String
    Public Special As String = ""
    Public Text As String
End Class

Public Class Requisition
    Inherits RoutedDoc
    Public ReqNumber, Key, Series, Year, Description As String
    Public DaysAdded, DeliveryDaysAhead As Integer
    Public VendorName, VendorPhone, ShipTo, SubmittedUser, SubmittedGroup, SiteCode, Commodity As String
    Public CanApproveWOAccts As String = "N"
    Public POType, Buyer As String
    Public PONumber As String = ""
    Public Lines As New List(Of ReqLine)
    Public Messages As New List(Of QvMsg)

    Public Function Amount() As Decimal
        Return Lines.Sum(Function(l) l.Amount())
    End Function

    Public Function WithoutAccounts() As Boolean
        Return Lines.Any(Function(l) l.Account.Trim = "")
    End Function
End Class

Public Class PoType
    Public PotDist, PotType, PotDesc, PotAutoNumber As String
    Public NextNumber As Integer
End Class

Public Class Buyer
    Public BuyDist, BuyBuyer, BuyName As String
End Class

Public Class Note
    Public Type, DocNo As String
    Public Seq As Integer
    Public User, Text As String
    Public DaysAgo As Integer
End Class

''' <summary>DocType "HR" (any numeric attachment type), "REQ" or "PO".</summary>
Public Class Attachment
    Public DocType, DocNo, Description, FileName, Text As String
End Class

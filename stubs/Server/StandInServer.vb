' Stand-in server: replaces the district's requisition socket server (task GLD/GLPXCM/GENERAL), the HR Web API
' and the framework services, which cannot be had here. A TCP listener answers the fixed-width socket protocol and
' an HttpListener answers /api and /svc with JSON, both on the given host only. Every answer is computed from the
' data loaded from the seed file; changes stay in memory.
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>A refused request: the text goes back as the 04 info, or as the JSON string of an HTTP error.</summary>
Public Class StandInError
    Inherits Exception
    Public ReadOnly Status As Integer

    Public Sub New(message As String, Optional status As Integer = 400)
        MyBase.New(message)
        Me.Status = status
    End Sub
End Class

Public Class StandInServer
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    ''' <summary>The HR function type code of each HR attachment doc type.</summary>
    Private Shared ReadOnly HrFunctionTypes As New Dictionary(Of String, String) From {{"32", "001001"}, {"33", "001002"}, {"34", "001003"}}
    Private ReadOnly _data As SeedData
    Private ReadOnly _host As String
    Private ReadOnly _socketPort As Integer
    Private ReadOnly _httpPort As Integer
    Private ReadOnly _lock As New Object
    Private _tcp As TcpListener
    Private _http As HttpListener

    ''' <summary>Once started, listens on host (the loopback address when none is given) at the two ports.</summary>
    Public Sub New(dataFile As String, socketPort As Integer, httpPort As Integer, Optional host As String = Nothing)
        _data = JsonConvert.DeserializeObject(Of SeedData)(File.ReadAllText(dataFile))
        _host = If(host, IPAddress.Loopback.ToString())
        _socketPort = socketPort
        _httpPort = httpPort
    End Sub

    Public Sub Start()
        _tcp = New TcpListener(IPAddress.Parse(_host), _socketPort)
        _tcp.Start()
        _http = New HttpListener()
        _http.Prefixes.Add("http://" & _host & ":" & _httpPort & "/")
        _http.Start()
        Dim tcpThread As New Thread(AddressOf AcceptSockets) With {.IsBackground = True}
        tcpThread.Start()
        Dim httpThread As New Thread(AddressOf AcceptHttp) With {.IsBackground = True}
        httpThread.Start()
    End Sub

    Public Sub [Stop]()
        _tcp.Stop()
        _http.Close()
    End Sub

#Region "Socket protocol"
    Private Sub AcceptSockets()
        Do
            Try
                ThreadPool.QueueUserWorkItem(AddressOf ServeSocket, _tcp.AcceptTcpClient())
            Catch ex As Exception
                Return
            End Try
        Loop
    End Sub

    ''' <summary>One request per connection: 8-digit length and content both ways, Latin-1.</summary>
    Private Sub ServeSocket(state As Object)
        Try
            Using client = CType(state, TcpClient)
                Dim s = client.GetStream()
                Dim request = Latin1.GetString(ReadBytes(s, CInt(Latin1.GetString(ReadBytes(s, 8)))))
                For Each reply In Answer(request)
                    Dim bytes = Latin1.GetBytes(reply.Length.ToString("D8") & reply)
                    s.Write(bytes, 0, bytes.Length)
                Next
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function ReadBytes(s As Stream, count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim got = 0
        Do While got < count
            Dim n = s.Read(buffer, got, count - got)
            If n = 0 Then Throw New EndOfStreamException()
            got += n
        Loop
        Return buffer
    End Function

    ''' <summary>The reply frames: 01 begin, 02 with the records (left out when there are none to tell), 03 end; or 04 with the error text.</summary>
    Private Function Answer(request As String) As List(Of String)
        Dim cmd = Mid(request, 25, 2), opt = Mid(request, 27, 2)
        Dim frames As New List(Of String) From {Frame(cmd, opt, "01", Nothing)}
        Try
            Dim records As List(Of String)
            SyncLock _lock
                records = SocketPair(cmd & opt, Mid(request, 32, 16).Trim(), Mid(request, 48))
            End SyncLock
            If records IsNot Nothing Then frames.Add(Frame(cmd, opt, "02", records, String.Concat(records)))
            frames.Add(Frame(cmd, opt, "03", Nothing))
        Catch ex As Exception
            frames.Add(Frame(cmd, opt, "04", Nothing, ex.Message))
        End Try
        Return frames
    End Function

    Private Shared Function Frame(cmd As String, opt As String, status As String, records As List(Of String), Optional info As String = "") As String
        Dim count = If(records Is Nothing, 0, records.Count)
        Return cmd & opt & status & count.ToString("D6") & If(count > 0, records(0).Length, 0).ToString("D6") & info
    End Function

    Private Function SocketPair(pair As String, user As String, d As String) As List(Of String)
        Select Case pair
            Case "0315" ' routing status of the user
                Dim u = FindUser(user)
                Return One(YN(u IsNot Nothing AndAlso u.RoutingEnabled) & YN(IsSuper(user)) & " " & If(u Is Nothing, "Y", u.ChangeLogDisplay))
            Case "1305" ' every queue, M_REQ_QUEUE records
                Return _data.ReqQueues.OrderBy(Function(q) q.Seq).Select(Function(q) Fx(q.Seq, 2, True) & Fx(q.Name, 12) & Fx(q.Description, 30) & Fx(q.Owner, 16)).ToList()
            Case "0301" ' requisitions waiting in the user's queues (and the superuser's named queue)
                Dim yy = Mid(d, 3, 2).Trim()
                Dim names = UserQueues(user, Mid(d, 21, 12)).Select(Function(q) q.Name).ToList()
                Return _data.Requisitions.Where(Function(r) r.CurStep > 0 AndAlso (yy = "" OrElse r.Year = yy) AndAlso names.Contains(r.CurrentQueue())).Select(AddressOf QueueRecord).ToList()
            Case "0302" ' legend of the same queues
                Return UserQueues(user, Mid(d, 21, 12)).Select(AddressOf LegendRecord).ToList()
            Case "0307" ' every queue of the district, legend layout
                Return _data.ReqQueues.OrderBy(Function(q) q.Seq).Select(AddressOf LegendRecord).ToList()
            Case "0502" ' PO quick view
                Dim r = _data.Requisitions.FirstOrDefault(Function(x) N(x.ReqNumber) = N(Mid(d, 5, 10)))
                Return If(r Is Nothing, Nothing, QuickView(r))
            Case "0306", "0313" ' approve; assign PO
                Return ApproveReq(user, d, pair = "0313")
            Case "0303" ' referral nodes: the steps before the current one
                Dim r = ReqByKey(d)
                Return Enumerable.Range(1, Math.Max(r.CurStep - 1, 0)).Select(Function(i) Fx(i, 2, True) & Fx(r.Route(i - 1).Queue, 30)).ToList()
            Case "0304" ' refer
                Dim r = ReqByKey(d)
                CheckOwner(r, user)
                Dim err = r.Refer(CInt(Val(Mid(d, 19, 2))), user, Comments(Mid(d, 21, 500)))
                If err <> "" Then Throw New StandInError(err)
                Return New List(Of String)
            Case "0305" ' reroute
                Dim r = ReqByKey(d)
                CheckOwner(r, user)
                Dim q = _data.ReqQueues.FirstOrDefault(Function(x) Same(x.Name, Mid(d, 19, 12)))
                If q Is Nothing Then Throw New StandInError("Queue " & Mid(d, 19, 12).Trim() & " not found")
                r.Reroute(q.Name, user, Comments(Mid(d, 31, 500)))
                Return New List(Of String)
            Case "0308" ' repair route
                Dim r = ReqByNumber(Mid(d, 3, 6))
                If Not r.Repair(user) Then Throw New StandInError("Requisition " & r.ReqNumber & " has no step left to approve")
                Return One(Fx("Requisition " & r.ReqNumber & " put back at step " & r.CurStep & " (" & r.CurrentQueue() & ")", 100))
            Case "0309" ' set absence: queue(12) & flag(1) & end date(10) per queue
                For i = 1 To d.Length - 22 Step 23
                    Dim name = Mid(d, i, 12).Trim()
                    If name = "" Then Continue For
                    Dim q = _data.ReqQueues.FirstOrDefault(Function(x) Same(x.Name, name))
                    If q Is Nothing OrElse Not Same(q.Owner, user) Then Throw New StandInError("Queue " & name & " is not a queue of " & user)
                    q.AbsentFlag = If(Mid(d, i + 12, 1) = "Y", "Y", "N")
                    q.AbsentEnds = Mid(d, i + 13, 10).Trim()
                Next
                Return New List(Of String)
            Case "0310" ' route
                Dim r = ReqByKey(d)
                Return r.Route.Select(Function(s, i) Fx(i + 1, 2, True) & Fx(s.Queue, 30) & Fx(If(s.Done(), s.User, OwnerOf(s.Queue)), 16) & Fx(s.Action, 10) &
                                          Fx(If(s.Done(), DateOf(s.DaysAgo), ""), 10) & YN(i + 1 = r.CurStep) & Space(11)).ToList()
            Case "0311" ' approval and referral comments, one record per line
                Return ReqByKey(d).History.SelectMany(Function(h) h.Comments.Select(Function(c) DateOf(h.DaysAgo) & Fx(h.User, 16) & Fx(h.Action, 10) & Fx(c, 50) & Space(4))).ToList()
            Case "0312" ' inspect: header, then lines
                Dim r = ReqByNumber(Mid(d, 3, 6))
                Dim records = One(Fx(r.ReqNumber, 6) & Fx(r.Description, 30) & Fx(r.VendorName, 30) & Money(r.Amount(), 14) & DateOf(r.DaysAdded) &
                                  DateOf(-r.DeliveryDaysAhead) & Fx(r.SiteCode, 4) & Fx(r.Commodity, 12) & Fx(r.POType, 2) & Fx(r.PONumber, 6) & Space(76))
                records.AddRange(r.Lines.Select(Function(l) Fx(l.Line, 4, True) & Fx(l.Description, 40) & Fx(l.Qty.ToString("0.##", Inv), 10, True) &
                                                    Money(l.UnitPrice, 14) & Money(l.Amount(), 14) & Fx(l.Account, 30) & Space(88)))
                Return records
        End Select
        Throw New StandInError("Unknown request " & pair)
    End Function

    ''' <summary>
    ''' 03/06 approves the current step, 03/13 (assign PO) only the final one. The final approval needs a PO number:
    ''' the one sent (28 "Y", 29-34), else the next of an automatically numbered PO type. Comments: 10 x 50 from 37.
    ''' The 02 record has the PO number at 46 (03/06) or 51 (03/13).
    ''' </summary>
    Private Function ApproveReq(user As String, d As String, assign As Boolean) As List(Of String)
        Dim r = ReqByKey(d)
        CheckOwner(r, user)
        Dim toStep = r.NextStep(AddressOf QueueAbsent)
        If assign AndAlso toStep <> 0 Then Throw New StandInError("Cannot assign a PO: requisition " & r.ReqNumber & " is not at the end of its route")
        If toStep = 0 Then
            Dim pt = _data.PoTypes.FirstOrDefault(Function(p) p.PotDist = _data.District.DiNo AndAlso p.PotType = r.POType)
            If Mid(d, 28, 1) = "Y" AndAlso Mid(d, 29, 6).Trim() <> "" Then
                r.PONumber = Mid(d, 29, 6).Trim()
            ElseIf pt IsNot Nothing AndAlso pt.PotAutoNumber = "Y" Then
                r.PONumber = pt.NextNumber.ToString("D6")
                pt.NextNumber += 1
            Else
                Throw New StandInError("Error: Could not automatically assign PO number for PO type " & r.POType)
            End If
        End If
        r.Approve(user, If(assign, "PO Assign", "Approved"), Comments(Mid(d, 37, 500)), toStep)
        Return One(Fx(r.Key, 18) & Fx(r.ReqNumber, 6) & Fx(r.CurrentQueue(), If(assign, 26, 21)) & Fx(If(toStep = 0, r.PONumber, ""), 6))
    End Function

    ''' <summary>The 273-character 03/01 record.</summary>
    Private Function QueueRecord(r As Requisition) As String
        Dim q = _data.ReqQueues.First(Function(x) x.Name = r.CurrentQueue())
        Dim poFlag = "N"
        If r.NextStep(AddressOf QueueAbsent) = 0 Then poFlag = If(_data.PoTypes.Any(Function(p) p.PotType = r.POType AndAlso p.PotAutoNumber = "Y"), "Y", "P")
        Return (Fx(r.ReqNumber, 6) & Fx(r.Description, 30) & DateOf(r.DaysAdded) & Fx(r.Series, 2) & Fx(q.Name, 12) & Fx(q.Seq, 2, True) & Fx(r.Key, 18) &
                YN(r.Referred) & Fx(r.VendorName, 30) & Money(r.Amount(), 14) & Fx(r.SubmittedUser, 8) & Fx(r.SubmittedGroup, 12) & YN(r.HasComments()) &
                poFlag & DateOf(-r.DeliveryDaysAhead) & Fx(r.SiteCode, 4) & Fx(r.Commodity, 12) & YN(r.Referred) & YN(NotesOf("RQ", r.ReqNumber).Any()) &
                YN(HasReqAttachments(r)) & If(r.WithoutAccounts(), "A", " ") & Fx(r.CanApproveWOAccts, 1) & DateOf(r.QueuedDaysAgo) & Fx(r.POType, 2)).PadRight(273)
    End Function

    Private Shared Function LegendRecord(q As ReqQueue) As String
        Return Fx(q.Seq, 2, True) & Fx(q.Name, 30) & Fx(q.Owner, 16) & Fx(q.AbsentFlag, 1) & Fx(q.AbsentEnds, 10) & Space(50)
    End Function

    ''' <summary>05/02 rows (type, subtype, line, special subtype, 10 blanks, text) built from the requisition.</summary>
    Private Function QuickView(r As Requisition) As List(Of String)
        Dim rows As New List(Of String)
        Dim add = Sub(type As String, subType As String, line As Integer, special As String, text As String)
                      rows.Add(type & subType & Fx(line, 4, True) & Fx(special, 2) & Space(10) & Fx(text, 100))
                  End Sub
        add("01", "00", 0, "", "REQ NO  PO NO   DATE        VENDOR                                AMOUNT")
        For Each m In r.Messages.Where(Function(x) x.Special <> "")
            add("01", "01", 0, m.Special, m.Text)
        Next
        add("01", "01", 0, "", Fx(r.ReqNumber, 8) & Fx(r.PONumber, 8) & Fx(DateOf(r.DaysAdded), 12) & Fx(r.VendorName, 30) & Money(r.Amount(), 14))
        For Each m In r.Messages.Where(Function(x) x.Special = "")
            add("01", m.SubType, 0, "", m.Text)
        Next
        add("01", "06", 0, "", "Vendor phone: " & r.VendorPhone)
        add("01", "07", 0, "", "Ship to: " & r.ShipTo)
        add("02", "00", 0, "", "LINE DESCRIPTION                                     QTY    UNIT PRICE        AMOUNT")
        For Each l In r.Lines
            add("02", "01", l.Line, "", Fx(l.Line, 4, True) & " " & Fx(l.Description, 40) & Fx(l.Qty.ToString("0.##", Inv), 10, True) & Money(l.UnitPrice, 14) & Money(l.Amount(), 14))
            add("02", "02", l.Line, "", "     Account: " & If(l.Account = "", "(none)", l.Account))
            If l.Detail <> "" Then add("02", "03", l.Line, "", "     " & l.Detail)
            If l.Received > 0 Then add("02", "04", l.Line, "", "     Received: " & l.Received.ToString("0.##", Inv))
        Next
        add("03", "00", 0, "", "ACCOUNT                               AMOUNT")
        For Each g In r.Lines.GroupBy(Function(l) l.Account)
            add("03", "01", 0, "", Fx(If(g.Key = "", "(none)", g.Key), 30) & Money(g.Sum(Function(l) l.Amount()), 14))
        Next
        Return rows
    End Function

    ''' <summary>The user's own queues, and the queue a routing superuser names.</summary>
    Private Function UserQueues(user As String, superQueue As String) As List(Of ReqQueue)
        Dim named = If(IsSuper(user), superQueue.Trim(), "")
        Return _data.ReqQueues.Where(Function(q) Same(q.Owner, user) OrElse (named <> "" AndAlso Same(q.Name, named))).OrderBy(Function(q) q.Seq).ToList()
    End Function

    Private Function QueueAbsent(name As String) As Boolean
        Return _data.ReqQueues.Any(Function(q) q.Name = name AndAlso q.IsAbsent())
    End Function

    Private Function OwnerOf(name As String) As String
        Dim q = _data.ReqQueues.FirstOrDefault(Function(x) x.Name = name)
        Return If(q Is Nothing, "", q.Owner)
    End Function

    Private Function ReqByKey(d As String) As Requisition
        Dim r = _data.Requisitions.FirstOrDefault(Function(x) Same(x.Key, Mid(d, 1, 18)))
        If r Is Nothing Then Throw New StandInError("Requisition with key " & Mid(d, 1, 18).Trim() & " not found")
        Return r
    End Function

    Private Function ReqByNumber(number As String) As Requisition
        Dim r = _data.Requisitions.FirstOrDefault(Function(x) N(x.ReqNumber) = N(number))
        If r Is Nothing Then Throw New StandInError("Requisition " & number.Trim() & " not found", 404)
        Return r
    End Function

    Private Sub CheckOwner(r As Requisition, user As String)
        If r.CurStep = 0 Then Throw New StandInError("Requisition " & r.ReqNumber & " has completed its route")
        If Not Same(OwnerOf(r.CurrentQueue()), user) AndAlso Not IsSuper(user) Then Throw New StandInError("Requisition " & r.ReqNumber & " is not waiting in a queue of " & user)
    End Sub

    Private Function HasReqAttachments(r As Requisition) As Boolean
        Return _data.Attachments.Any(Function(a) (a.DocType.TrimStart("*"c) = "REQ" AndAlso N(a.DocNo) = N(r.ReqNumber)) OrElse (a.DocType.TrimStart("*"c) = "PO" AndAlso r.PONumber <> "" AndAlso N(a.DocNo) = N(r.PONumber)))
    End Function

    ''' <summary>Comment lines of a block of 50-character lines, blank ones left out.</summary>
    Private Shared Function Comments(block As String) As List(Of String)
        Dim list As New List(Of String)
        For i = 1 To block.Length Step 50
            Dim line = Mid(block, i, 50).TrimEnd()
            If line.Trim() <> "" Then list.Add(line)
        Next
        Return list
    End Function
#End Region

#Region "HTTP: /api and /svc"
    Private Sub AcceptHttp()
        Do
            Try
                ThreadPool.QueueUserWorkItem(AddressOf ServeHttp, _http.GetContext())
            Catch ex As Exception
                Return
            End Try
        Loop
    End Sub

    Private Sub ServeHttp(state As Object)
        Dim ctx = CType(state, HttpListenerContext)
        Dim status = 200
        Dim result As Object
        Try
            Dim body = New StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd()
            Dim seg = ctx.Request.Url.AbsolutePath.Trim("/"c).Split("/"c).Select(Function(s) Uri.UnescapeDataString(s)).ToArray()
            SyncLock _lock
                result = HttpRoute(ctx.Request.HttpMethod, seg, If(body.Trim() = "", Nothing, JToken.Parse(body)), ctx.Request.QueryString)
            End SyncLock
        Catch ex As StandInError
            status = ex.Status
            result = ex.Message
        Catch ex As Exception
            status = 500
            result = ex.Message
        End Try
        Try
            Dim bytes = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(result))
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "application/json; charset=utf-8"
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Function HttpRoute(method As String, seg As String(), body As JToken, query As NameValueCollection) As Object
        Dim P = Function(i As Integer) If(i < seg.Length, seg(i), "")
        Select Case (P(0) & "/" & P(1)).ToLowerInvariant()
            Case "api/hrwfusers"
                CheckDi(P(2))
                Return _data.Users.Select(Function(u) New With {_data.District.DiNo, u.UserId, u.Name}).ToList()
            Case "api/hrwfqueues"
                CheckDi(P(2))
                Return _data.HrQueues.Select(Function(q) New With {q.QueueName, q.Description}).ToList()
            Case "api/hrrqrequests"
                CheckDi(P(2))
                Return RequestDto(HrByNo(P(3)))
            Case "api/hrrqhrtext"
                CheckDi(P(2))
                Return NotesOf(P(4), P(3)).Select(Function(n) New With {_data.District.DiNo, .WfReqNo = P(3), .TextType = n.Type, .LineNo = n.Seq, n.User, .[Date] = DateOf(n.DaysAgo), .TextLine = n.Text}).ToList()
            Case "api/hrrqpositions"
                Dim r = HrByNo(P(4))
                Dim numbers = If(TryCast(body, JArray), New JArray()).Select(Function(t) t.ToString().Trim()).ToList()
                Dim taken = numbers.FirstOrDefault(AddressOf PositionExists)
                If taken IsNot Nothing Then Throw New StandInError("Position " & taken & " already exists")
                _data.Positions.AddRange(numbers)
                Return New With {.RequestId = r.WfReqNo, .Message = numbers.Count & " position(s) added"}
            Case "api/hrrqapproute"
                Return HrAppRoute(method, P, body, query)
            Case "svc/security"
                Dim u = FindUser(P(3))
                If u IsNot Nothing AndAlso u.Security IsNot Nothing Then Return u.Security
                Return New With {.HRWFQM = New With {.DefaultTab = 0, .AccessREQS = False, .AccessHRWF = False}}
            Case "svc/district"
                CheckDi(P(2))
                Return New With {_data.District.DiNo, _data.District.Name}
            Case "svc/diyrpoxd"
                CheckDi(P(2))
                Return New With {_data.District.QueueMangErrorType, _data.District.WarningMessage, _data.District.ToggleYearsEnabled}
            Case "svc/mf"
                If Same(P(2), "GLDSYS.M_PO_TYPE") Then Return _data.PoTypes.Where(Function(x) x.PotDist = P(3)).Select(Function(x) New With {x.PotDist, x.PotType, x.PotDesc, x.PotAutoNumber}).ToList()
                If Same(P(2), "GLDSYS.M_BUYER_MASTER") Then Return _data.Buyers.Where(Function(x) x.BuyDist = P(3)).ToList()
            Case "svc/positions"
                Return New With {.Exists = PositionExists(P(4))}
            Case "svc/notes"
                If method = "POST" Then
                    If Arg(body, Nothing, "Text").Trim() = "" Then Throw New StandInError("The note has no text")
                    Dim note As New Note With {.Type = P(4).ToUpperInvariant(), .DocNo = P(5), .Seq = NotesOf(P(4), P(5)).Select(Function(x) x.Seq).DefaultIfEmpty(0).Max() + 1,
                                               .User = Arg(body, Nothing, "User"), .Text = Arg(body, Nothing, "Text")}
                    _data.Notes.Add(note)
                    Return NoteDto(note)
                End If
                Return NotesOf(P(4), P(5)).Select(AddressOf NoteDto).ToList()
            Case "svc/attachments"
                Dim kind = If(IsNumeric(P(2)), "HR", P(2).ToUpperInvariant())
                ' An HR request's attachments answer only the doc type of its function type and the request's year
                ' (every HR request is of the district's full year), and are listed under that code.
                Dim code As String = P(2)
                If kind = "HR" AndAlso Not HrFunctionTypes.TryGetValue(P(2), code) Then code = ""
                Dim asked = Function(a As Attachment) kind <> "HR" OrElse (P(4) = _data.District.FullYear AndAlso _data.HrRequests.Any(Function(r) N(r.WfReqNo) = N(a.DocNo) AndAlso r.FunctionType = code))
                ' A "*REQ" or "*PO" attachment (one of the traditional documents) keeps its own doc type.
                Return _data.Attachments.Where(Function(a) a.DocType.TrimStart("*"c) = kind AndAlso N(a.DocNo) = N(P(5)) AndAlso asked(a)).Select(Function(a) New With {.DocType = If(a.DocType.StartsWith("*"), a.DocType, code), a.Description, a.FileName,
                                                                                                                                   .Content = Convert.ToBase64String(Encoding.UTF8.GetBytes(a.Text))}).ToList()
        End Select
        Throw New StandInError("No route " & method & " /" & String.Join("/", seg), 404)
    End Function

    ''' <summary>/api/HrrqAppRoute/...: waiting requests (GET di/yyyy/user), approval (PUT di/yyyy), and the named routes.</summary>
    Private Function HrAppRoute(method As String, P As Func(Of Integer, String), body As JToken, query As NameValueCollection) As Object
        Select Case P(2).ToLowerInvariant()
            Case "routinghistory"
                Return HrByNo(P(5)).History.Select(Function(h) New With {.SeqNo = h.Seq, h.Queue, .PermissionUser = h.User, h.Action, .ActionDate = DateOf(h.DaysAgo),
                                                                         .CurrentStep = False, .HRRQRoutingHistComments = CommentDtos(h.Comments)}).ToList()
            Case "route"
                Dim r = HrByNo(P(5))
                Return r.Route.Select(Function(s, i) New With {.SeqNo = i + 1, s.Queue, .PermissionUser = If(s.Done(), s.User, String.Join(",", HrQueueOf(s.Queue).Users)), s.Action,
                                          .ActionDate = If(s.Done(), DateOf(s.DaysAgo), ""), .CurrentStep = (i + 1 = r.CurStep),
                                          .HRRQRoutingHistComments = CommentDtos(r.History.Where(Function(h) h.Seq = i + 1 AndAlso h.Queue = s.Queue).SelectMany(Function(h) h.Comments))}).ToList()
            Case "getreferralnodes"
                Dim r = HrByNo(Arg(body, query, "ReqId"))
                Return Enumerable.Range(1, Math.Max(r.CurStep - 1, 0)).Select(Function(i) New With {.SeqNo = i, .Queue = r.Route(i - 1).Queue, .QueueName = HrQueueOf(r.Route(i - 1).Queue).Description}).ToList()
            Case "referralupdate"
                Dim r = HrByNo(Arg(body, query, "ReqId")), user = Arg(body, query, "EmployeeId")
                CheckMember(r, user)
                Dim err = r.Refer(CInt(Val(Arg(body, query, "NodeSeq"))), user, CommentList(body, "HRRQReferralComments"))
                If err <> "" Then Throw New StandInError(err)
                Return New With {.ReqId = r.WfReqNo, .NodeSeq = r.CurStep, .NodeQueue = r.CurrentQueue(), .Message = "Request " & r.WfReqNo & " referred to " & r.CurrentQueue()}
            Case "reroute"
                Dim r = HrByNo(Arg(body, query, "ReqId")), user = Arg(body, query, "EmployeeId"), target = Arg(body, query, "NodeQueue")
                CheckMember(r, user)
                Dim q = _data.HrQueues.FirstOrDefault(Function(x) Same(x.QueueName, target) OrElse Same(x.Description, target))
                If q Is Nothing Then Throw New StandInError("Queue " & target & " not found", 404)
                r.Reroute(q.QueueName, user, CommentList(body, "HRRQReferralComments"))
                Return New With {.ReqId = r.WfReqNo, .NodeSeq = r.CurStep, .NodeQueue = r.CurrentQueue(), .Message = "Request " & r.WfReqNo & " rerouted to " & r.CurrentQueue()}
        End Select
        CheckDi(P(2))
        If method = "PUT" Then
            Dim r = HrByNo(Arg(body, query, "RequestId")), user = Arg(body, query, "EmployeeId")
            CheckMember(r, user)
            Dim toStep = If(Arg(body, query, "CompleteRouteFlag") = "Y", 0, r.NextStep(Function(q) False))
            r.Approve(user, "Approved", CommentList(body, "HRRQApprovalComments"), toStep)
            Return New With {.RequestId = r.WfReqNo, .Action = "Approved", .QueueName = r.CurrentQueue(), .RouteComplete = YN(toStep = 0),
                             .Message = "Request " & r.WfReqNo & If(toStep = 0, " completed its route", " moved to " & r.CurrentQueue())}
        End If
        Dim userId = P(4)
        Return _data.HrRequests.Where(Function(r) r.CurStep > 0 AndAlso HrQueueOf(r.CurrentQueue()).Users.Any(Function(u) Same(u, userId))).Select(AddressOf WaitingDto).ToList()
    End Function

    Private Function WaitingDto(r As HrRequest) As Object
        Return New With {.Sequence = CStr(r.CurStep), .Series = CStr(r.Series), .Suffix = CStr(r.Suffix), r.WfReqNo, .RequestReferredFlag = YN(r.Referred),
                         .EndOfRouteFlag = YN(r.AtLastStep()), r.WfDesc, r.FunctionId, r.FunctionDesc, r.FunctionType, r.ReferenceValue,
                         .RequestDate = DateOf(r.RequestDaysAgo), r.RequestUserId, .QueueName = r.CurrentQueue(), .DateQueued = DateOf(r.QueuedDaysAgo),
                         _data.District.DiNo, .YrNo = _data.District.FullYear, r.RequestSpecificData}
    End Function

    Private Function RequestDto(r As HrRequest) As JObject
        Dim last = r.History.LastOrDefault()
        Dim changed = DateOf(If(last Is Nothing, r.RequestDaysAgo, last.DaysAgo))
        Dim o = JObject.FromObject(New With {.WfReqNo = r.WfReqNo.PadLeft(9, "0"c), .AuditDate = changed, .AuditId = If(last Is Nothing, r.RequestUserId, last.User),
                                             .AuditTime = "", .Descr = r.WfDesc, _data.District.DiNo, r.FunctionId, .LastActionDate = changed, .LastChgDate = changed,
                                             r.ReferenceValue, r.RequestUserId, .YrNo = _data.District.FullYear, .HrwfAppData = r.AppData})
        For i = 1 To 10
            o("MiscFlag" & i.ToString("00")) = Mid(r.MiscFlags.PadRight(10), i, 1)
        Next
        Return o
    End Function

    ''' <summary>Position numbers are compared without their leading zeros.</summary>
    Private Function PositionExists(number As String) As Boolean
        Return _data.Positions.Any(Function(x) N(x) = N(number))
    End Function

    Private Function HrByNo(reqNo As String) As HrRequest
        Dim r = _data.HrRequests.FirstOrDefault(Function(x) N(x.WfReqNo) = N(reqNo))
        If r Is Nothing Then Throw New StandInError("Request " & reqNo & " not found", 404)
        Return r
    End Function

    Private Function HrQueueOf(name As String) As HrQueue
        Return If(_data.HrQueues.FirstOrDefault(Function(q) q.QueueName = name), New HrQueue With {.QueueName = name, .Description = name})
    End Function

    Private Sub CheckMember(r As HrRequest, user As String)
        If r.CurStep = 0 Then Throw New StandInError("Request " & r.WfReqNo & " has completed its route")
        If Not HrQueueOf(r.CurrentQueue()).Users.Any(Function(u) Same(u, user)) Then Throw New StandInError("Request " & r.WfReqNo & " is not waiting in a queue of " & user)
    End Sub

    Private Sub CheckDi(di As String)
        If Not Same(di, _data.District.DiNo) Then Throw New StandInError("District " & di & " not found", 404)
    End Sub

    Private Function NotesOf(type As String, docNo As String) As IEnumerable(Of Note)
        Return _data.Notes.Where(Function(x) Same(x.Type, type) AndAlso N(x.DocNo) = N(docNo)).OrderBy(Function(x) x.Seq)
    End Function

    Private Function NoteDto(x As Note) As Object
        Return New With {x.Seq, x.User, .[Date] = DateOf(x.DaysAgo), x.Text}
    End Function

    Private Shared Function CommentDtos(lines As IEnumerable(Of String)) As Object
        Return lines.Select(Function(c, i) New With {.CommentLineNo = i, .Comment = c}).ToList()
    End Function

    ''' <summary>A property of the JSON body (any case), else the query string's value, else "".</summary>
    Private Shared Function Arg(body As JToken, query As NameValueCollection, name As String) As String
        Dim o = TryCast(body, JObject)
        Dim t = If(o Is Nothing, Nothing, o.GetValue(name, StringComparison.OrdinalIgnoreCase))
        If t IsNot Nothing AndAlso t.Type <> JTokenType.Null Then Return t.ToString()
        Return If(If(query Is Nothing, Nothing, query(name)), "")
    End Function

    ''' <summary>The Comment texts of a list property of the body, blank ones left out.</summary>
    Private Shared Function CommentList(body As JToken, name As String) As List(Of String)
        Dim o = TryCast(body, JObject)
        Dim list = TryCast(If(o Is Nothing, Nothing, o.GetValue(name, StringComparison.OrdinalIgnoreCase)), JArray)
        If list Is Nothing Then Return New List(Of String)
        Return list.Select(Function(t) If(t.Type = JTokenType.Object, t.Value(Of String)("Comment"), t.ToString())).
                    Where(Function(c) c IsNot Nothing AndAlso c.Trim() <> "").Select(Function(c) c.TrimEnd()).ToList()
    End Function
#End Region

#Region "Helpers"
    Private Function FindUser(userId As String) As UserRec
        Return _data.Users.FirstOrDefault(Function(u) Same(u.UserId, userId))
    End Function

    Private Function IsSuper(userId As String) As Boolean
        Dim u = FindUser(userId)
        Return u IsNot Nothing AndAlso u.RoutingSuperuser
    End Function

    ''' <summary>The value cut or padded with blanks to width characters (on the left when right is True).</summary>
    Private Shared Function Fx(value As Object, width As Integer, Optional right As Boolean = False) As String
        Dim s = If(value, "").ToString()
        If s.Length > width Then s = s.Substring(0, width)
        Return If(right, s.PadLeft(width), s.PadRight(width))
    End Function

    Private Shared Function Money(value As Decimal, width As Integer) As String
        Return Fx(value.ToString("0.00", Inv), width, True)
    End Function

    Private Shared Function DateOf(daysAgo As Integer) As String
        Return Date.Today.AddDays(-daysAgo).ToString("yyyy-MM-dd", Inv)
    End Function

    Private Shared Function YN(flag As Boolean) As String
        Return If(flag, "Y", "N")
    End Function

    ''' <summary>A document number without blanks and leading zeros, for comparing.</summary>
    Private Shared Function N(number As String) As String
        Return If(number, "").Trim().TrimStart("0"c)
    End Function

    Private Shared Function Same(a As String, b As String) As Boolean
        Return String.Equals(If(a, "").Trim(), If(b, "").Trim(), StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function One(record As String) As List(Of String)
        Return New List(Of String) From {record}
    End Function
#End Region
End Class

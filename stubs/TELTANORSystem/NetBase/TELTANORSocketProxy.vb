' Replaces part of the maker's in-house framework, which cannot be had: the socket client of the requisition server.
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase
    ''' <summary>
    ''' One TCP connection per request. Every message both ways is an 8-digit length and that many Latin-1 characters.
    ''' Each reply message is raised as MySocketCallBack.NotifyProcessCommand on the thread that sent the request.
    ''' </summary>
    Public Class TELTANORSocketProxy
        Public Structure MessageHeaderNET
            Public strCmd As String
            Public strOption As String
            Public strStatus As String
            Public strNum_Recs As String
            Public strRec_Size As String
        End Structure

        Public Enum ServerRequestStatus
            Begin = 1
            Data = 2
            EndOK = 3
            EndError = 4
        End Enum

        Public TaskInfo As ServerTaskInfo
        Public CommandInfo As ServerCommandInfo
        Public ServerDataType As String = ""
        Private Const TimeoutSeconds As Integer = 30
        Friend Shared LastReply As String = "(none)"
        Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding("ISO-8859-1")
        Private ReadOnly _host As String
        Private ReadOnly _port As Integer
        Private ReadOnly _callBack As MySocketCallBack
        Private ReadOnly _progress As MyProgressCallBack
        Private _client As TcpClient
        Private _closed As Boolean

        Public Sub New(host As String, port As Integer, callBack As MySocketCallBack, Optional progress As MyProgressCallBack = Nothing)
            _host = host : _port = port : _callBack = callBack : _progress = progress
            _closed = False
            TELTANORClass.SocketProxy = Me
        End Sub

        ''' <summary>Sends the request on a worker thread; the reply events come back on the caller's SynchronizationContext.</summary>
        Public Sub SendCommand(task As ServerTaskInfo, command As ServerCommandInfo)
            Dim ctx = SynchronizationContext.Current
            Dim request = task.System.PadRight(8) & task.Program.PadRight(8) & task.Section.PadRight(8) &
                          command.Cmd.PadRight(2) & command.Option.PadRight(2) & command.P4.PadRight(2) & command.P5.PadRight(1) &
                          TELTANORClass.UserXrefNo.PadRight(16) & command.Data
            _closed = False
            Dim showProgress = _progress IsNot Nothing AndAlso Not _callBack.SuppressStatus
            If showProgress Then Raise(ctx, Sub() _progress.OnStartProgress(Me))
            Dim worker As New Thread(Sub() Exchange(request, ctx, showProgress)) With {.IsBackground = True}
            worker.Start()
        End Sub

        ''' <summary>Closes a connection that is still open.</summary>
        Public Sub Close()
            _closed = True
            If _client IsNot Nothing Then _client.Close()
        End Sub

        Private Sub Exchange(request As String, ctx As SynchronizationContext, showProgress As Boolean)
            Dim finished = False
            Try
                _client = New TcpClient()
                Using client = _client
                    Dim connect = client.BeginConnect(_host, _port, Nothing, Nothing)
                    If Not connect.AsyncWaitHandle.WaitOne(TimeoutSeconds * 1000) Then Throw New TimeoutException()
                    client.EndConnect(connect)
                    client.ReceiveTimeout = TimeoutSeconds * 1000
                    Dim stream = client.GetStream()
                    Dim out = Latin1.GetBytes(request.Length.ToString("00000000") & request)
                    stream.Write(out, 0, out.Length)
                    Do
                        Dim content = Latin1.GetString(ReadBytes(stream, CInt(Latin1.GetString(ReadBytes(stream, 8)))))
                        Dim mh As New MessageHeaderNET With {.strCmd = Mid(content, 1, 2), .strOption = Mid(content, 3, 2), .strStatus = Mid(content, 5, 2),
                                                            .strNum_Recs = Mid(content, 7, 6), .strRec_Size = Mid(content, 13, 6)}
                        Dim info = Mid(content, 19)
                        finished = (mh.strStatus = "03" OrElse mh.strStatus = "04")
                        LastReply = Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & mh.strCmd & "/" & mh.strOption & " status " & mh.strStatus & ", " & Val(mh.strNum_Recs) & " records"
                        Dim status = CType(Val(mh.strStatus), ServerRequestStatus)
                        Raise(ctx, Sub() _callBack.OnProcessCommand(Me, mh, info, status))
                        Dim percent = If(finished, 100, 50)
                        If showProgress Then Raise(ctx, Sub() _progress.OnProgress(Me, percent, "Reply " & mh.strStatus))
                    Loop Until finished
                End Using
            Catch ex As Exception
                ' No (complete) reply: the server is down, silent or closed the connection early.
            End Try
            _client = Nothing
            If Not finished AndAlso Not _closed Then Raise(ctx, Sub() _callBack.OnServerTimeout(Me))
            If showProgress Then Raise(ctx, Sub() _progress.OnCloseProgress(Me))
        End Sub

        Private Shared Function ReadBytes(stream As NetworkStream, count As Integer) As Byte()
            Dim buffer(count - 1) As Byte
            Dim got = 0
            While got < count
                Dim n = stream.Read(buffer, got, count - got)
                If n = 0 Then Throw New IO.EndOfStreamException()
                got += n
            End While
            Return buffer
        End Function

        Private Sub Raise(ctx As SynchronizationContext, action As Action)
            If _closed Then Return
            If ctx Is Nothing Then
                action()
            Else
                ctx.Post(Sub(state) action(), Nothing)
            End If
        End Sub
    End Class
End Namespace

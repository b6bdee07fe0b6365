Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' One request of the requisition socket protocol for the project's own forms, sent and awaited the
''' way frmMain's request functions do it (frmMain.SettingsAndQueueData): wait for _IsProcessing, register on GLSCB,
''' send through GLSocketProxy, pump DoEvents until the reply ends with 03 or 04.
''' </summary>
Module modSocketCalls

    Private _Cmd As String = ""
    Private _Opt As String = ""
    Private _Stride As Integer = 0
    Private _Records As New List(Of String)
    Private _ErrorText As String = ""
    Private _booSuccess As Boolean = False

    ''' <summary>
    ''' Sends (cmd, opt) with data and returns True on an 03 end. The 02 records are cut every stride
    ''' characters (every record size of the header when stride is 0). An 04 end returns False with
    ''' the server's text in errorText; so does a timeout.
    ''' </summary>
    Friend Function SendSocketRequest(cmd As String, opt As String, data As String, ByRef records As List(Of String), ByRef errorText As String, Optional stride As Integer = 0) As Boolean

        Do While _IsProcessing
            Application.DoEvents()
        Loop
        _IsProcessing = True

        _Cmd = cmd
        _Opt = opt
        _Stride = stride
        _Records = New List(Of String)
        _ErrorText = ""
        _booSuccess = False

        EntryPoint.GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint.GLSCB.ResetRecords()
        EntryPoint.GLSCB.SuppressStatus = False

        AddHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessReply
        AddHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout

        Try
            Dim oSocket As TELTANORSocketProxy = EntryPoint.GLSocketProxy
            oSocket.TaskInfo = New ServerTaskInfo("GLD", "GLPXCM", "GENERAL")
            oSocket.CommandInfo = New ServerCommandInfo(oSocket.TaskInfo, cmd, opt, "00", "N", data)
            oSocket.SendCommand(oSocket.TaskInfo, oSocket.CommandInfo)
        Catch ex As Exception
            EndRequest(False, ex.Message)
        End Try

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        records = _Records
        errorText = _ErrorText
        Return _booSuccess

    End Function

    Private Sub ProcessReply(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        ' Frames of another request (one that timed out earlier) are not ours.
        If MH.strCmd <> _Cmd OrElse MH.strOption <> _Opt Then Exit Sub

        Select Case MH.strStatus
            Case "01"
                _Records.Clear()
            Case "02"
                Dim intSize As Integer = If(_Stride > 0, _Stride, CInt(Val(MH.strRec_Size)))
                For i As Integer = 0 To CInt(Val(MH.strNum_Recs)) - 1
                    If intSize > 0 Then
                        _Records.Add(Mid(strInfo, i * intSize + 1, intSize).PadRight(intSize, " "c))
                    Else
                        _Records.Add(strInfo)
                    End If
                Next
            Case "03"
                EndRequest(True, "")
            Case "04"
                EndRequest(False, strInfo.Trim)
            Case Else
                EndRequest(False, "Unknown error ocurred..")
        End Select

    End Sub

    Private Sub HandleTimeout(ByVal sender As Object)
        EndRequest(False, "Server timed out")
    End Sub

    Private Sub EndRequest(booSuccess As Boolean, strError As String)
        RemoveHandler EntryPoint.GLSCB.NotifyProcessCommand, AddressOf ProcessReply
        RemoveHandler EntryPoint.GLSCB.NotifyServerTimeout, AddressOf HandleTimeout
        _booSuccess = booSuccess
        _ErrorText = strError
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Cuts comment text into lines of at most 50 characters, breaking at the last space (hard at 50
    ''' when a line has none); the user's own line breaks are kept, empty lines dropped.
    ''' </summary>
    Friend Function CommentLines(strText As String) As List(Of String)
        Dim lines As New List(Of String)
        For Each strLine As String In strText.Split(CChar(vbCr), CChar(vbLf))
            strLine = strLine.TrimEnd()
            Do While strLine.Length > 50
                Dim intCut As Integer = strLine.LastIndexOf(" "c, 50)
                If intCut <= 0 Then intCut = 50
                lines.Add(strLine.Substring(0, intCut).TrimEnd())
                strLine = strLine.Substring(intCut).TrimStart()
            Loop
            If strLine.Trim <> "" Then lines.Add(strLine)
        Next
        Return lines
    End Function

    ''' <summary>The comment lines as the requests carry them: 10 lines of 50 characters.</summary>
    Friend Function CommentBlock(lines As List(Of String)) As String
        Dim strBlock As String = ""
        For i As Integer = 0 To Math.Min(lines.Count, 10) - 1
            strBlock &= lines(i).PadRight(50, " "c)
        Next
        Return strBlock.PadRight(500, " "c)
    End Function

End Module
